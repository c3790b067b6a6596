Option Strict Off
Option Explicit On

''' <summary>
''' Dialog where the user builds result series row by row in three grids. Complete rows are turned
''' into keyed Collections and raised through fGetSeries on OK.
''' </summary>
Public Class frmSeries
    'COLUMNNS NUMBER
    Private Const VAR_COL As Integer = 0
    Private Const NAME_COL As Integer = 1
    Private Const NAME2_COL As Integer = 2
    ''' <summary>
    ''' Index 2 means two things. In the three-column grids AREA is the area column. In the
    ''' four-column bio-economic grid the same index is the fleet column (NAME2_COL), and the area
    ''' moves to AREA2.
    ''' </summary>
    Private Const AREA As Integer = 2
    Private Const AREA2 As Integer = 3

    'COLLECTION DECLARATION
    Dim mcolIdStock As Collection
    Dim mcolNameStock As Collection

    Dim mcolIdFleet As Collection
    Dim mcolNameFleet As Collection

    'COMBOBOXSECTION
    Dim mCmbBioVars As DataGridViewComboBoxColumn
    Dim mCmbBioStocks As DataGridViewComboBoxColumn
    Dim mCmbBioArea As DataGridViewComboBoxColumn

    Dim mCmbEcoVars As DataGridViewComboBoxColumn
    Dim mCmbEcoFleets As DataGridViewComboBoxColumn
    Dim mCmbEcoArea As DataGridViewComboBoxColumn

    Dim mCmbBioEcoVars As DataGridViewComboBoxColumn
    Dim mCmbBioEcoStocks As DataGridViewComboBoxColumn
    Dim mCmbBioEcoFleets As DataGridViewComboBoxColumn
    Dim mCmbBioEcoArea As DataGridViewComboBoxColumn

    Dim mdtblStock As DataTable
    Dim mdtblFleet As DataTable
    Dim mdtblBioEcoStock As DataTable
    Dim mdtblBioEcoFleet As DataTable

    Dim WithEvents mCmbBioCell As ComboBox
    Dim WithEvents mCmbEcoCell As ComboBox
    Dim WithEvents mCmbBioEcoCell As ComboBox

    Public Event fGetSeries(ByRef vecBioSeries() As Collection, ByRef vecEcoSeries() As Collection, ByRef vecBioEcoSeries() As Collection)

    ''' <summary>
    ''' Must run before the form is shown, because it builds every grid column and list. colIdStock
    ''' and colIdFleet are read under the string keys "1" to Count. The names are read from the name
    ''' collection under each id stored there.
    ''' </summary>
    Friend Sub fNew(ByRef colIdStock As Collection, ByRef colNameStock As Collection, ByRef colIdFleet As Collection, ByRef colNameFleet As Collection)


        Dim drStock As DataRow
        Dim drBioEcoStock As DataRow
        Dim drFleet As DataRow
        Dim drBioEcoFleet As DataRow

        Dim i As Integer

        Dim viRegime As regimeValues


        Try

            'SETTING COLLECTIONS VALUES
            mcolIdStock = colIdStock
            mcolNameStock = colNameStock

            mcolIdFleet = colIdFleet
            mcolNameFleet = colNameFleet

            'SETTING CELL VALUES
            mCmbBioCell = Nothing
            mCmbEcoCell = Nothing
            mCmbBioEcoCell = Nothing

            'COMBOBOX COLUMNS INSTANCIATION
            mCmbBioVars = New DataGridViewComboBoxColumn
            mCmbBioStocks = New DataGridViewComboBoxColumn
            mCmbBioArea = New DataGridViewComboBoxColumn

            mCmbEcoVars = New DataGridViewComboBoxColumn
            mCmbEcoFleets = New DataGridViewComboBoxColumn
            mCmbEcoArea = New DataGridViewComboBoxColumn

            mCmbBioEcoVars = New DataGridViewComboBoxColumn
            mCmbBioEcoStocks = New DataGridViewComboBoxColumn
            mCmbBioEcoFleets = New DataGridViewComboBoxColumn
            mCmbBioEcoArea = New DataGridViewComboBoxColumn


            'CLEARING DATAGRIDVIEWS
            dgvBioSeries.ColumnCount = 0
            dgvEcoSeries.ColumnCount = 0
            dgvBioEcoSeries.ColumnCount = 0


            'BIOLOGICAL
            'HEADERS INITIALIZATION
            mCmbBioVars.Name = "Variable"
            ' Add variables to the combobox
            mCmbBioVars.Items.Add(STOCK_B0)
            mCmbBioVars.Items.Add(STOCK_R0)
            mCmbBioVars.Items.Add(STOCK_S)
            mCmbBioVars.Items.Add(STOCK_W0)

            mCmbBioStocks.Name = "Stock name"

            mCmbBioArea.Name = "Area"

            ' Add columns to the datagridview
            dgvBioSeries.Columns.Add(mCmbBioVars)
            dgvBioSeries.Columns.Add(mCmbBioStocks)
            dgvBioSeries.Columns.Add(mCmbBioArea)
            mCmbBioVars.DisplayStyle = DataGridViewComboBoxDisplayStyle.ComboBox


            'COMERCIAL FISHING
            'HEADERS INITIALIZATION
            mCmbEcoVars.Name = "Variable"
            'Add variables to the combobox
            mCmbEcoVars.Items.Add(EFFORT)
            mCmbEcoVars.Items.Add(Co)
            mCmbEcoVars.Items.Add(Y)
            mCmbEcoVars.Items.Add(Pro)
            mCmbEcoVars.Items.Add(Pro_DISC)

            mCmbEcoFleets.Name = "Fleet name"

            mCmbEcoArea.Name = "Area"

            'Add the data in the datagrid
            dgvEcoSeries.Columns.Add(mCmbEcoVars)
            dgvEcoSeries.Columns.Add(mCmbEcoFleets)
            dgvEcoSeries.Columns.Add(mCmbEcoArea)


            'BIOLOGICAL - ECONOMIC
            'HEADERS INITIALIZATION
            mCmbBioEcoVars.Name = "Variable"

            'Add variables to the combobox
            mCmbBioEcoVars.Items.Add(F)
            mCmbBioEcoVars.Items.Add(H)
            mCmbBioEcoVars.Items.Add(C)
            mCmbBioEcoVars.Items.Add(Y1)

            mCmbBioEcoStocks.Name = "Stock name"

            mCmbBioEcoFleets.Name = "Fleet name"

            mCmbBioEcoArea.Name = "Area"

            ' Add columns to the datagridview
            dgvBioEcoSeries.Columns.Add(mCmbBioEcoVars)
            dgvBioEcoSeries.Columns.Add(mCmbBioEcoStocks)
            dgvBioEcoSeries.Columns.Add(mCmbBioEcoFleets)
            dgvBioEcoSeries.Columns.Add(mCmbBioEcoArea)


            'SCRATCH PAPPER DATATABLES CREATION

            'STOCK
            mdtblStock = New DataTable
            'FLEET
            mdtblFleet = New DataTable

            'BIOLOGICAL - ECONOMICAL
            mdtblBioEcoStock = New DataTable
            'FLEET
            mdtblBioEcoFleet = New DataTable

            'STOCK
            mdtblStock.Columns.Add("text", Type.GetType("System.String"))
            ' Ids are stored as Int16, so an id outside -32768 to 32767 fails the row assignment
            ' below. The Catch then leaves the lists partly filled.
            mdtblStock.Columns.Add("value", Type.GetType("System.Int16"))
            'FLEET
            mdtblFleet.Columns.Add("text", Type.GetType("System.String"))
            mdtblFleet.Columns.Add("value", Type.GetType("System.Int16"))

            'BIOLOGICAL - ECONOMICAL
            'STOCK
            mdtblBioEcoStock.Columns.Add("text", Type.GetType("System.String"))
            mdtblBioEcoStock.Columns.Add("value", Type.GetType("System.Int16"))
            'FLEET
            mdtblBioEcoFleet.Columns.Add("text", Type.GetType("System.String"))
            mdtblBioEcoFleet.Columns.Add("value", Type.GetType("System.Int16"))

            'ASSIGN DATASOURCE TO COMBOBOX
            'STOCK
            mCmbBioStocks.DataSource = mdtblStock
            mCmbBioStocks.DisplayMember = "text"
            mCmbBioStocks.ValueMember = "value"

            'BIOLOGICAL - ECONOMICAL
            mCmbBioEcoStocks.DataSource = mdtblBioEcoStock
            mCmbBioEcoStocks.DisplayMember = "text"
            mCmbBioEcoStocks.ValueMember = "value"

            'FILLING DATATABLES
            For i = 1 To colIdStock.Count     'COLLECTION LOOP
                'STOCK
                'BY BIO-ECO MANAGER
                drStock = mdtblStock.NewRow
                drStock.Item("value") = colIdStock.Item(i.ToString)
                drStock.Item("text") = colNameStock.Item(colIdStock.Item(i.ToString))
                mdtblStock.Rows.Add(drStock)

                'BY BIOLOGICAL - ECONOMICAL
                drBioEcoStock = mdtblBioEcoStock.NewRow
                drBioEcoStock.Item("value") = colIdStock.Item(i.ToString)
                drBioEcoStock.Item("text") = colNameStock.Item(colIdStock.Item(i.ToString))
                mdtblBioEcoStock.Rows.Add(drBioEcoStock)

            Next

            'ASSIGN DATASOURCE TO COMBOBOX
            'FLEET
            mCmbEcoFleets.DataSource = mdtblFleet
            mCmbEcoFleets.DisplayMember = "text"
            mCmbEcoFleets.ValueMember = "value"

            'BIOLOGICAL - ECONOMICAL
            mCmbBioEcoFleets.DataSource = mdtblBioEcoFleet
            mCmbBioEcoFleets.DisplayMember = "text"
            mCmbBioEcoFleets.ValueMember = "value"

            'FILLING DATATABLES
            For i = 1 To colIdFleet.Count     'COLLECTION LOOP

                'FLEET
                'BY BIO-ECO MANAGER
                drFleet = mdtblFleet.NewRow
                drFleet.Item("value") = colIdFleet.Item(i.ToString)
                drFleet.Item("text") = colNameFleet.Item(colIdFleet.Item(i.ToString))
                mdtblFleet.Rows.Add(drFleet)

                'BY BIOLOGICAL - ECONOMICAL
                drBioEcoFleet = mdtblBioEcoFleet.NewRow
                drBioEcoFleet.Item("value") = colIdFleet.Item(i.ToString)
                drBioEcoFleet.Item("text") = colNameFleet.Item(colIdFleet.Item(i.ToString))
                mdtblBioEcoFleet.Rows.Add(drBioEcoFleet)
            Next

            'ADDING AREA FOR COMBOBOX
            For Each i In System.Enum.GetValues(viRegime.GetType)
                If (i <> regimeValues.LAND) Then
                    mCmbBioArea.Items.Add(System.Enum.GetName(viRegime.GetType, i))
                    mCmbEcoArea.Items.Add(System.Enum.GetName(viRegime.GetType, i))
                    mCmbBioEcoArea.Items.Add(System.Enum.GetName(viRegime.GetType, i))
                End If
            Next

            ' The total area is always the last entry in every area list.
            mCmbBioArea.Items.Add(AREA_TOTAL)
            mCmbEcoArea.Items.Add(AREA_TOTAL)
            mCmbBioEcoArea.Items.Add(AREA_TOTAL)
        Catch ex As Exception
            ' Any failure here only shows a message. Columns and lists stay as far as they were
            ' built.
            MessageBox.Show("Error in frmSeries.fNew", "BEAMPA")
        End Try
    End Sub

    ''' <summary>
    ''' Runs from FormClosed. It removes the grid columns and drops the tables and combobox
    ''' references, so the form needs fNew again before any reuse.
    ''' </summary>
    Friend Sub fClose()

        Try


            ' Setting these WithEvents fields to Nothing also detaches their handlers from the
            ' editing controls.
            mCmbBioCell = Nothing
            mCmbEcoCell = Nothing
            mCmbBioEcoCell = Nothing

            ' Rows go before columns: under Mono a grid cleared of its columns while it holds only
            ' its new row gets no new row when fNew adds the columns again.
            dgvBioSeries.Rows.Clear()
            dgvEcoSeries.Rows.Clear()
            dgvBioEcoSeries.Rows.Clear()
            dgvBioSeries.Columns.Clear()
            dgvEcoSeries.Columns.Clear()
            dgvBioEcoSeries.Columns.Clear()

            mCmbBioVars = Nothing
            mCmbBioStocks = Nothing
            mCmbBioArea = Nothing

            mCmbEcoVars = Nothing
            mCmbEcoFleets = Nothing
            mCmbEcoArea = Nothing

            mCmbBioEcoVars = Nothing
            mCmbBioEcoStocks = Nothing
            mCmbBioEcoFleets = Nothing
            mCmbBioEcoArea = Nothing

            mdtblStock = Nothing
            mdtblFleet = Nothing
            mdtblBioEcoStock = Nothing
            mdtblBioEcoFleet = Nothing
        Catch ex As Exception
            MessageBox.Show("Error in frmSeries.fClose", "BEAMPA")
        End Try

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            Me.Close()
        Catch ex As Exception
            MessageBox.Show("Error in frmSeries.btnCancel_Click", "BEAMPA")
        End Try
    End Sub

    Private Sub frmSeries_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            fClose()
        Catch ex As Exception
            MessageBox.Show("Error in frmSeries.frmSeries_FormClosed", "BEAMPA")
        End Try
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim vecBioSeries() As Collection
        Dim vecEcoSeries() As Collection
        Dim vecBioEcoSeries() As Collection

        Dim colBioEcoSeries As Collection
        Dim colEcoSeries As Collection
        Dim colBioSeries As Collection

        Dim lastRow As Integer
        Dim i As Integer

        Dim lastEcoRow As Integer
        Dim lastBioRow As Integer
        Dim lastBioEcoRow As Integer

        Try
            '********************* BIOLOGICAL *********************
            ' The last row of each grid, shown or scrolled off, is its new row, which the loops
            ' leave out.
            lastBioRow = dgvBioSeries.RowCount - 1

            ' Two passes: the first counts complete rows to size the array exactly, the second
            ' fills it. Both passes must use the same condition, or the fill writes past the
            ' array.
            lastRow = 0
            For i = 0 To lastBioRow - 1
                ' A row counts only when the variable, name and area cells all hold a value.
                ' Partly filled rows are silently left out.
                If dgvBioSeries(VAR_COL, i).Value IsNot Nothing And _
                   dgvBioSeries(NAME_COL, i).Value IsNot Nothing And _
                   dgvBioSeries(AREA, i).Value IsNot Nothing Then
                    lastRow += 1
                End If
            Next

            ' With three complete rows this is ReDim(2), giving slots 0 to 2. With none it is
            ' ReDim(-1), giving an empty array rather than Nothing.
            ReDim vecBioSeries(lastRow - 1)

            lastRow = 0
            For i = 0 To lastBioRow - 1
                If dgvBioSeries(VAR_COL, i).Value IsNot Nothing And _
                dgvBioSeries(NAME_COL, i).Value IsNot Nothing And _
                dgvBioSeries(AREA, i).Value IsNot Nothing Then

                    colBioSeries = New Collection
                    colBioSeries.Add(dgvBioSeries(VAR_COL, i).Value, KEY_VAR)
                    ' The name is taken as shown, and the id comes from the cell Tag. The Tag
                    ' holds an id only if the cell was set through mCmbBioCell_TextChanged.
                    colBioSeries.Add(dgvBioSeries(NAME_COL, i).FormattedValue, KEY_STOCK_NAME)
                    colBioSeries.Add(dgvBioSeries(NAME_COL, i).Tag, KEY_STOCK_ID)
                    ' The area is an enum name or AREA_TOTAL, as added in fNew.
                    colBioSeries.Add(dgvBioSeries(AREA, i).Value, KEY_AREA)

                    vecBioSeries(lastRow) = colBioSeries
                    lastRow += 1
                    colBioSeries = Nothing
                End If
            Next i



            '********************* COMERCIAL FISHING *********************
            lastEcoRow = dgvEcoSeries.RowCount - 1

            lastRow = 0
            For i = 0 To lastEcoRow - 1
                If dgvEcoSeries(VAR_COL, i).Value IsNot Nothing And _
                  dgvEcoSeries(NAME_COL, i).Value IsNot Nothing And _
                  dgvEcoSeries(AREA, i).Value IsNot Nothing Then
                    lastRow += 1
                End If
            Next

            ReDim vecEcoSeries(lastRow - 1)

            lastRow = 0
            For i = 0 To lastEcoRow - 1
                If dgvEcoSeries(VAR_COL, i).Value IsNot Nothing And _
                  dgvEcoSeries(NAME_COL, i).Value IsNot Nothing And _
                  dgvEcoSeries(AREA, i).Value IsNot Nothing Then

                    colEcoSeries = New Collection
                    colEcoSeries.Add(dgvEcoSeries(VAR_COL, i).Value, KEY_VAR)
                    colEcoSeries.Add(dgvEcoSeries(NAME_COL, i).FormattedValue, KEY_FLEET_NAME)
                    colEcoSeries.Add(dgvEcoSeries(NAME_COL, i).Tag, KEY_FLEET_ID)
                    colEcoSeries.Add(dgvEcoSeries(AREA, i).Value, KEY_AREA)

                    vecEcoSeries(lastRow) = colEcoSeries
                    lastRow += 1
                    colEcoSeries = Nothing
                End If
            Next i


            '********************* BIOLOGICAL - ECONOMICAL *********************
            lastBioEcoRow = dgvBioEcoSeries.RowCount - 1

            lastRow = 0
            For i = 0 To lastBioEcoRow - 1
                ' Bio-economic rows also need the fleet cell, and the area is read from AREA2
                ' (column 3).
                If dgvBioEcoSeries(VAR_COL, i).Value IsNot Nothing And _
                   dgvBioEcoSeries(NAME_COL, i).Value IsNot Nothing And _
                   dgvBioEcoSeries(NAME2_COL, i).Value IsNot Nothing And _
                   dgvBioEcoSeries(AREA2, i).Value IsNot Nothing Then
                    lastRow += 1
                End If
            Next

            ReDim vecBioEcoSeries(lastRow - 1)

            lastRow = 0
            For i = 0 To lastBioEcoRow - 1
                If dgvBioEcoSeries(VAR_COL, i).Value IsNot Nothing And _
                 dgvBioEcoSeries(NAME_COL, i).Value IsNot Nothing And _
                 dgvBioEcoSeries(NAME2_COL, i).Value IsNot Nothing And _
                 dgvBioEcoSeries(AREA2, i).Value IsNot Nothing Then

                    colBioEcoSeries = New Collection
                    colBioEcoSeries.Add(dgvBioEcoSeries(VAR_COL, i).Value, KEY_VAR)
                    ' Stock and fleet each give two entries, the shown name and the id from the
                    ' Tag, under separate keys.
                    colBioEcoSeries.Add(dgvBioEcoSeries(NAME_COL, i).FormattedValue, KEY_STOCK_NAME)
                    colBioEcoSeries.Add(dgvBioEcoSeries(NAME_COL, i).Tag, KEY_STOCK_ID)
                    colBioEcoSeries.Add(dgvBioEcoSeries(NAME2_COL, i).FormattedValue, KEY_FLEET_NAME)
                    colBioEcoSeries.Add(dgvBioEcoSeries(NAME2_COL, i).Tag, KEY_FLEET_ID)
                    colBioEcoSeries.Add(dgvBioEcoSeries(AREA2, i).Value, KEY_AREA)

                    vecBioEcoSeries(lastRow) = colBioEcoSeries
                    lastRow += 1
                    colBioEcoSeries = Nothing
                End If
            Next i

            ' Raised before Close, so handlers receive the arrays before FormClosed runs fClose
            ' and clears the grids.
            RaiseEvent fGetSeries(vecBioSeries, vecEcoSeries, vecBioEcoSeries)

            Me.Close()

        Catch ex As Exception
            MessageBox.Show("Error in frmSeries.btnOK_Click", "BEAMPA")
        End Try
    End Sub

    Private Sub dgvBioSeries_CellMouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvBioSeries.CellMouseMove
        Try
            'To check if the mouse is over the cell header
            'SO LIBRARY STRINGS ARE CALLED FROM THE cbo SELECTOR BUT DONT ENTER TO THE CELL
            If e.RowIndex < 0 Or e.ColumnIndex < 0 Then Exit Sub

            ' Moves the current cell to the cell under the pointer. The combobox handlers below
            ' write to CurrentCell, so this decides which row and column receive the picked stock
            ' or fleet.
            dgvBioSeries.CurrentCell = dgvBioSeries.Rows(e.RowIndex).Cells(e.ColumnIndex)
        Catch ex As Exception
            MessageBox.Show("Error in frmSeries.dgvBioSeries_CellMouseMove", "BEAMPA")
        End Try

    End Sub

    Private Sub dgvEcoSeries_CellMouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvEcoSeries.CellMouseMove
        Try
            'To check if the mouse is over the cell header
            'SO LIBRARY STRINGS ARE CALLED FROM THE cbo SELECTOR BUT DONT ENTER TO THE CELL
            If e.RowIndex < 0 Or e.ColumnIndex < 0 Then Exit Sub

            dgvEcoSeries.CurrentCell = dgvEcoSeries.Rows(e.RowIndex).Cells(e.ColumnIndex)
        Catch ex As Exception
            MessageBox.Show("Error in frmSeries.dgvEcoSeries_CellMouseMove", "BEAMPA")
        End Try

    End Sub


    Private Sub dgvBioEcoSeries_CellMouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvBioEcoSeries.CellMouseMove
        Try
            'To check if the mouse is over the cell header
            'SO LIBRARY STRINGS ARE CALLED FROM THE cbo SELECTOR BUT DONT ENTER TO THE CELL
            If e.RowIndex < 0 Or e.ColumnIndex < 0 Then Exit Sub

            dgvBioEcoSeries.CurrentCell = dgvBioEcoSeries.Rows(e.RowIndex).Cells(e.ColumnIndex)
        Catch ex As Exception
            MessageBox.Show("Error in frmSeries.dgvBioEcoSeries_CellMouseMove", "BEAMPA")
        End Try

    End Sub

    Private Sub dgvBioSeries_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvBioSeries.DataError
        ' Only the exact Formatting-and-Display context is silenced. An error with any other
        ' combination of contexts keeps its default handling.
        If e.Context = (DataGridViewDataErrorContexts.Formatting Or DataGridViewDataErrorContexts.Display) Then
            e.ThrowException = False
        End If

    End Sub

    Private Sub dgvEcoSeries_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvEcoSeries.DataError
        If e.Context = (DataGridViewDataErrorContexts.Formatting Or DataGridViewDataErrorContexts.Display) Then
            e.ThrowException = False
        End If
    End Sub


    Private Sub dgvBioEcoSeries_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvBioEcoSeries.DataError
        If e.Context = (DataGridViewDataErrorContexts.Formatting Or DataGridViewDataErrorContexts.Display) Then
            e.ThrowException = False
        End If

    End Sub


    '*********************************************************** BIOLOGICAL *****************************************************************
    'CODE CONTROLLING THE BIOLOGICAL CELL SELECTED IN ORDER TO PICK THE RIGHT VALUES FROM THE COMBOBOX
    'THIS IS IMPORTANT BECAUSE WITHOUT THIS CODE THE USER CAN SEE THE VARIABLE NAME ON THE CELL BUT 
    'THIS INFORMATION IS JUST ON SHOW AND NOT STORED, WHEN SAVE OR DOES ANY OTHER JOB WITH THAT INFO IT IS EMPTY

    Private Sub dgvBioSeries_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles dgvBioSeries.EditingControlShowing

        Try

            mCmbBioCell = Nothing
            ' The grid reuses its editing control across cells, so this field may point at the
            ' same control for several columns. TryCast gives Nothing when the editor is not a
            ' ComboBox. Reassigning the WithEvents field moves its handlers to the new
            ' control.
            mCmbBioCell = TryCast(e.Control, ComboBox)
        Catch ex As Exception
            MessageBox.Show("Error in frmSeries.dgvBioSeries_EditingControlShowing", "BEAMPA")
        End Try

    End Sub

    Private Sub mCmbBioCell_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles mCmbBioCell.TextChanged, mCmbBioCell.SelectedIndexChanged
        Try

            'BEFORE ADDING THE DATA TO THE CELL IS CHECKED IF THE SELECTED OBJETCT EXISTS
            If IsNothing(mCmbBioCell.SelectedItem) Then Exit Sub

            'IF THE COLUMNINDEX OF THE CELL SELECTED CORRESPONDS WITH THE COLUMN FOR THE STOCK COMBOBOX
            If dgvBioSeries.CurrentCell.ColumnIndex = NAME_COL Then
                ' Only column 1 has DataRowView items with "text" and "value". The variable and
                ' area lists hold plain strings, which have no such item, so they must stay out of
                ' this branch. The cell value gets the name and the Tag gets the stock id that
                ' btnOK_Click reads.
                dgvBioSeries.Item(dgvBioSeries.CurrentCell.ColumnIndex, dgvBioSeries.CurrentCell.RowIndex).Value = mCmbBioCell.SelectedItem.Item("text")
                dgvBioSeries.Item(dgvBioSeries.CurrentCell.ColumnIndex, dgvBioSeries.CurrentCell.RowIndex).Tag() = mCmbBioCell.SelectedItem.Item("value")
            End If


        Catch ex As Exception
            MessageBox.Show("Error in frmSeries.mCmbBioCell_TextChanged", "BEAMPA")
        End Try
    End Sub


    '*********************************************************** COMERCIAL FISHING *****************************************************************
    'CODE CONTROLLING THE COMERCIAL FISHING CELL SELECTED IN ORDER TO PICK THE RIGHT VALUES FROM THE COMBOBOX
    'THIS IS IMPORTANT BECAUSE WITHOUT THIS CODE THE USER CAN SEE THE VARIABLE NAME ON THE CELL BUT 
    'THIS INFORMATION IS JUST ON SHOW AND NOT STORED, WHEN SAVE OR DOES ANY OTHER JOB WITH THAT INFO IT IS EMPTY

    Private Sub dgvEcoSeries_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles dgvEcoSeries.EditingControlShowing
        Try

            mCmbEcoCell = Nothing
            mCmbEcoCell = TryCast(e.Control, ComboBox)
        Catch ex As Exception
            MessageBox.Show("Error in frmSeries.dgvEcoSeries_EditingControlShowing", "BEAMPA")
        End Try

    End Sub

    Private Sub mCmbEcoCell_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles mCmbEcoCell.TextChanged, mCmbEcoCell.SelectedIndexChanged
        Try

            'BEFORE ADDING THE DATA TO THE CELL IS CHECKED IF THE SELECTED OBJETCT EXISTS
            If IsNothing(mCmbEcoCell.SelectedItem) Then Exit Sub

            'IF THE COLUMNINDEX OF THE CELL SELECTED CORRESPONDS WITH THE COLUMN FOR THE FLEET COMBOBOX
            If dgvEcoSeries.CurrentCell.ColumnIndex = NAME_COL Then
                ' Same as the stock case. Column 1 here is the fleet list, and its id goes to the
                ' Tag read under KEY_FLEET_ID.
                dgvEcoSeries.Item(dgvEcoSeries.CurrentCell.ColumnIndex, dgvEcoSeries.CurrentCell.RowIndex).Value = mCmbEcoCell.SelectedItem.Item("text")
                dgvEcoSeries.Item(dgvEcoSeries.CurrentCell.ColumnIndex, dgvEcoSeries.CurrentCell.RowIndex).Tag() = mCmbEcoCell.SelectedItem.Item("value")
            End If


        Catch ex As Exception
            MessageBox.Show("Error in frmSeries.mCmbEcoCell_TextChanged", "BEAMPA")
        End Try
    End Sub

    '*********************************************************** BIOLOGICAL - ECONOMICAL *****************************************************************
    'CODE CONTROLLING THE BIOLOGICAL - ECONOMICAL CELL SELECTED IN ORDER TO PICK THE RIGHT VALUES FROM THE COMBOBOX
    'THIS IS IMPORTANT BECAUSE WITHOUT THIS CODE THE USER CAN SEE THE VARIABLE NAME ON THE CELL BUT 
    'THIS INFORMATION IS JUST ON SHOW AND NOT STORED, WHEN SAVE OR DOES ANY OTHER JOB WITH THAT INFO IT IS EMPTY

    Private Sub dgvBioEcoSeries_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles dgvBioEcoSeries.EditingControlShowing
        Try


            mCmbBioEcoCell = Nothing
            mCmbBioEcoCell = TryCast(e.Control, ComboBox)

        Catch ex As Exception
            MessageBox.Show("Error in frmSeries.dgvBioEcoSeries_EditingControlShowing", "BEAMPA")
        End Try
    End Sub

    ''' <summary>
    ''' This grid reacts to SelectedIndexChanged rather than TextChanged. One handler serves both
    ''' the stock column and the fleet column, since both lists use "text" and "value".
    ''' </summary>
    Private Sub mCmbBioEcoCell_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles mCmbBioEcoCell.SelectedIndexChanged
        Try


            'BEFORE ADDING THE DATA TO THE CELL IS CHECKED IF THE SELECTED OBJETCT EXISTS
            If IsNothing(mCmbBioEcoCell.SelectedItem) Then Exit Sub

            ' An index of -1 means nothing is picked in the list, so the cell keeps its previous
            ' value and Tag.
            If mCmbBioEcoCell.SelectedIndex < 0 Then
                Exit Sub
            End If

            'IF THE COLUMNINDEX OF THE CELL SELECTED CORRESPONDS WITH THE COLUMN FOR THE STOCK OR FLEET COMBOBOX
            If dgvBioEcoSeries.CurrentCell.ColumnIndex = NAME_COL Or dgvBioEcoSeries.CurrentCell.ColumnIndex = NAME2_COL Then
                ' Columns 1 and 2 are the stock and fleet lists. The area and variable columns
                ' hold strings and are never written here.
                dgvBioEcoSeries.Item(dgvBioEcoSeries.CurrentCell.ColumnIndex, dgvBioEcoSeries.CurrentCell.RowIndex).Value = mCmbBioEcoCell.SelectedItem.Item("text")
                dgvBioEcoSeries.Item(dgvBioEcoSeries.CurrentCell.ColumnIndex, dgvBioEcoSeries.CurrentCell.RowIndex).Tag() = mCmbBioEcoCell.SelectedItem.Item("value")
            End If

        Catch ex As Exception
            MessageBox.Show("Error in frmSeries.mCmbBioEcoCell_SelectedIndexChanged", "BEAMPA")
        End Try

    End Sub


End Class

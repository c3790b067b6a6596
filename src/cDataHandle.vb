''' <summary>
''' Reads and writes the model's text input file, a list of key=value lines grouped under bracketed
''' section headers for the MPA grid, biological, economic, effort, recreational, interaction,
''' biologic-economic and general parameters. fLoadInputData turns the file into a Collection of raw
''' strings keyed by the text before the first "=". fCreateDataObjects converts that collection into
''' the seven parameter objects, building them in an order where later ones read stock and fleet ids
''' back from earlier ones. fSavePartialInputData writes the same keys from loose collections
''' through one shared StreamWriter and the private section writers, while fSaveInputData writes
''' them straight from the built objects. Grid rows and table rows are tab-separated values, entity
''' ids are the position numbers "1" to N, and pair tables are keyed as "row id-column id".
''' </summary>
Public Class cDataHandle

    ''' <summary>
    ''' Has an empty body; the class keeps no fields, so every method works only on its arguments
    ''' and on the objects the caller passes in.
    ''' </summary>
    Friend Sub fNew()

    End Sub

    ''' <summary>
    ''' Returns a Collection whose keys are the text before the first "=" on each line and whose
    ''' items are the text after it, kept as strings for fCreateDataObjects to convert. Section
    ''' headers and blank lines hold no "=" and are dropped, so the result does not depend on
    ''' section order. For example "A=b=c" is stored as item "b=c" under key "A", and "X=" stores an
    ''' empty string under "X".
    ''' </summary>
    Friend Function fLoadInputData(ByVal fileInput As String) As Collection
        ' Opening a path that does not exist raises an exception before any reading starts.
        Dim srInputData As New System.IO.StreamReader(fileInput)
        Dim colInputData As New Collection

        Dim strLine As String
        Dim intPosition As Integer

        ' Peek returns -1 once the stream is exhausted, so the loop ends after the last line,
        ' including a last line that has no line break.
        Do While srInputData.Peek() >= 0
            strLine = srInputData.ReadLine()
            ' Only the first "=" splits the line, so values may contain "=" but keys cannot.
            intPosition = strLine.IndexOf("=")
            If intPosition <> -1 Then
                ' Collection.Add takes the item first and the key second. A key that appears twice
                ' in the file raises an error on the second Add, and keys are matched without
                ' regard to letter case.
                colInputData.Add(strLine.Substring(intPosition + 1), strLine.Substring(0, intPosition))
            End If
        Loop

        ' Assigning to the function name sets the return value without leaving the method, so the
        ' cleanup below still runs; clearing the local variable next does not affect the returned
        ' reference.
        fLoadInputData = colInputData
        colInputData = Nothing
        ' Closing releases the file handle so the same path can later be overwritten by one of the
        ' save methods.
        srInputData.Close()
        srInputData = Nothing

    End Function
    ''' <summary>
    ''' Writes a complete input file from loose values and collections, calling the section writers
    ''' in the same order as fSaveInputData: MPA, biological, economic, effort, recreational,
    ''' interaction, biologic-economic, general. Unlike fSaveInputData it tolerates absent grids,
    ''' prices, effort, F0 and interaction entries, writing empty lines or leaving lines out
    ''' instead. The ByRef collections and arrays are only read. Grid sizes arrive as strings and
    ''' are converted where the loops use them.
    ''' </summary>
    Friend Sub fSavePartialInputData(ByVal fileInput As String, _
                                  ByVal typeMPA As String, ByVal areaSize As String, ByVal nRow As String, ByVal nCol As String, _
                                  ByRef matMPAValues(,) As Integer, ByRef matMPAQuality(,) As Double, ByRef matMPADepth(,) As Double, _
                                  ByRef colColorRegimeValues As Collection, ByRef colColorHabitatValues As Collection, _
                                  ByRef colColorDepthValues As Collection, ByRef colIdStock As Collection, _
                                  ByRef colNameStock As Collection, _
                                  ByRef colvBWinf As Collection, ByRef colvBk As Collection, ByRef colRec As Collection, _
                                  ByRef colwR As Collection, ByRef colM As Collection, _
                                  ByRef colMob As Collection, ByRef colDispersion As Collection, _
                                  ByRef colB0 As Collection, ByRef colR0 As Collection, ByRef colW0 As Collection, _
                                  ByRef colIdFleet As Collection, ByRef colNameFleet As Collection, _
                                  ByRef colComTax As Collection, ByRef colFuel As Collection, ByRef colIce As Collection, _
                                  ByRef colOtherDC As Collection, ByRef colPart As Collection, _
                                  ByRef colNHDMax As Collection, ByRef colNFDMax As Collection, ByRef colCompCosts As Collection, _
                                  ByRef colMaintCosts As Collection, ByRef colVarEff As Collection, ByRef colCrewSize As Collection, ByRef colK As Collection, _
                                  ByRef colCatch2 As Collection, ByRef colPrice2 As Collection, ByVal omega As String, _
                                  ByRef colPrice As Collection, ByRef colEffort As Collection, _
                                  ByRef colIdActivity As Collection, ByRef colNameActivity As Collection, _
                                  ByRef colbetaConsumer As Collection, ByRef colgammaConsumer As Collection, ByRef collambdaConsumer As Collection, _
                                  ByRef colUserMaxNumber As Collection, ByRef coly_t0 As Collection, ByRef colr_t0 As Collection, ByRef colpy_t0 As Collection, _
                                  ByRef colIdProducer As Collection, ByRef colNameProducer As Collection, _
                                  ByRef colc1rProducer As Collection, ByRef colc21rProducer As Collection, ByRef colc22rProducer As Collection, ByRef colc23rProducer As Collection, ByRef colNODProducer As Collection, ByRef colc4rProducer As Collection, ByRef colc5rProducer As Collection, _
                                  ByRef colRecCapital As Collection, ByRef colMainActivity As Collection, ByRef colRevSecondActivities As Collection, _
                                  ByVal rowType As String, ByVal columnType As String, _
                                  ByRef colValuesInter As Collection, _
                                  ByRef colInterStockFleet As Collection, ByRef colInterRecreation As Collection, _
                                  ByRef colF0 As Collection, _
                                  ByVal valHorizon As String, ByVal valStocasticity As String, ByVal valOppC As String, ByVal valDisc As String, ByVal valEffortUnits As String _
                                  )

        ' A StreamWriter built on a path creates the file or overwrites an existing one, so a save
        ' always replaces the whole file.
        Dim swInputData As New System.IO.StreamWriter(fileInput)

        ' Every section writer receives this one writer and appends to it, so the call order below
        ' is the order of sections in the file.
        Call fSaveMPAInputData(swInputData, typeMPA, areaSize, nRow, nCol, _
        matMPAValues, matMPAQuality, matMPADepth, colColorRegimeValues, colColorHabitatValues, colColorDepthValues)

        ' nRow and nCol are passed along because the per-stock B0, R0 and W0 grids are written
        ' with the same dimensions as the MPA grid.
        Call fSaveBioInputData(swInputData, colIdStock, colNameStock, _
        colvBWinf, colvBk, colRec, colwR, colM, colMob, colDispersion, nRow, nCol, colB0, colR0, colW0)

        ' colIdStock goes to the economic writer as well, since each fleet's price line has one
        ' column per stock in stock-id order.
        Call fSaveEcoInputData(swInputData, colIdFleet, colNameFleet, _
        colComTax, colFuel, colIce, colOtherDC, colPart, colNHDMax, colNFDMax, colCompCosts, colMaintCosts, colVarEff, colCrewSize, _
        colK, colCatch2, colPrice2, omega, colIdStock, colPrice)

        ' Effort grids, one per fleet, also use the MPA grid size.
        Call fSaveEffortInputData(swInputData, colIdFleet, nRow, nCol, colEffort)

        Call fSaveRecreationalInputData(swInputData, colIdActivity, colNameActivity, _
        colbetaConsumer, colgammaConsumer, collambdaConsumer, colUserMaxNumber, coly_t0, colr_t0, colpy_t0, _
        colIdProducer, colNameProducer, _
        colc1rProducer, colc21rProducer, colc22rProducer, colc23rProducer, colNODProducer, colc4rProducer, colc5rProducer, _
        colRecCapital, colMainActivity, colRevSecondActivities _
        )

        ' The interaction writer needs all four id lists: regime lines hold one value per fleet,
        ' stock lines one per fleet, and activity lines one per producer.
        Call fSaveInteractionInputData(swInputData, colIdStock, colIdFleet, colIdActivity, colIdProducer, _
        rowType, columnType, colValuesInter, colInterStockFleet, colInterRecreation)

        ' F0 values are keyed by stock-fleet pair, so both id lists are needed.
        Call fSaveBioEcoInputData(swInputData, colIdStock, colIdFleet, colF0)

        ' General parameters go last; theirs is the only section not followed by a blank line.
        Call fSaveGeneralInputData(swInputData, valHorizon, valStocasticity, valOppC, valDisc, valEffortUnits)

        ' Close flushes the buffered text to disk; without it the final sections could be missing
        ' from the file.
        swInputData.Close()
        swInputData = Nothing

    End Sub
    ''' <summary>
    ''' Writes the MPA section: grid type, area size and dimensions, then up to three grids (values,
    ''' quality, depth) one row per line, then the color tables for regime, habitat and depth. A
    ''' grid passed as Nothing is left out entirely. Row numbers in the keys start at 1 while the
    ''' arrays are indexed from 0.
    ''' </summary>
    Private Sub fSaveMPAInputData(ByRef swInputData As System.IO.StreamWriter, ByVal typeMPA As String, ByVal areaSize As String, ByVal nRow As String, ByVal nCol As String, _
                                  ByRef matMPAValues(,) As Integer, ByRef matMPAQuality(,) As Double, ByRef matMPADepth(,) As Double, _
                                  ByRef colColorRegimeValues As Collection, ByRef colColorHabitatValues As Collection, _
                                  ByRef colColorDepthValues As Collection)

        ' intRow also serves as the loop variable over enum values further down, so it holds enum
        ' numbers there, not row numbers.
        Dim intRow As Integer
        Dim intColumn As Integer
        Dim strData As String

        ' These enum variables are only used for GetType; their values never matter.
        Dim enuRegime As regimeValues
        Dim enuHabitat As habitatValues
        Dim enuDepth As depthValues

        'Table MPA values
        swInputData.WriteLine("[Setting MPA]")
        swInputData.WriteLine()
        swInputData.WriteLine(TYPE_MPA & "=" & typeMPA)
        swInputData.WriteLine(AREA_SIZE & "=" & areaSize)
        swInputData.WriteLine(N_ROW & "=" & nRow)
        swInputData.WriteLine(N_COL & "=" & nCol)
        swInputData.WriteLine()
        ' fCreateDataObjects reads the VALUES, MPA_QUALITY and MPA_DEPTH line for every grid row
        ' without checking that it exists, so a file meant to be loaded needs all three grids
        ' written.
        If Not IsNothing(matMPAValues) Then
            ' nRow is a string here and the For loop converts it to a number; an nRow of 0 writes
            ' no rows.
            For intRow = 1 To nRow
                strData = ""
                ' The inner loop writes the first nCol-1 cells, each followed by a tab, and leaves
                ' intColumn equal to nCol, so the statement after it adds the last cell with no
                ' trailing tab. With nCol 3 and a row holding 5, 7, 9 the value becomes
                ' "5<tab>7<tab>9"; with nCol 1 the loop is skipped and only cell 0 is written.
                For intColumn = 1 To nCol - 1
                    strData = strData & matMPAValues(intRow - 1, intColumn - 1) & ControlChars.Tab
                Next
                strData = strData & matMPAValues(intRow - 1, intColumn - 1)
                ' The key is the VALUES prefix plus the 1-based row number, the same key
                ' fCreateDataObjects looks up for that row.
                swInputData.WriteLine(VALUES & intRow.ToString & "=" & strData)
            Next
            swInputData.WriteLine()
        End If

        ' Quality cells are Doubles written in their default string form, which fCreateDataObjects
        ' parses back with CDbl.
        If Not IsNothing(matMPAQuality) Then
            For intRow = 1 To nRow
                strData = ""
                For intColumn = 1 To nCol - 1
                    strData = strData & matMPAQuality(intRow - 1, intColumn - 1) & ControlChars.Tab
                Next
                strData = strData & matMPAQuality(intRow - 1, intColumn - 1)
                swInputData.WriteLine(MPA_QUALITY & intRow.ToString & "=" & strData)
            Next
            swInputData.WriteLine()
        End If

        If Not IsNothing(matMPADepth) Then
            For intRow = 1 To nRow
                strData = ""
                For intColumn = 1 To nCol - 1
                    strData = strData & matMPADepth(intRow - 1, intColumn - 1) & ControlChars.Tab
                Next
                strData = strData & matMPADepth(intRow - 1, intColumn - 1)
                swInputData.WriteLine(MPA_DEPTH & intRow.ToString & "=" & strData)
            Next
            swInputData.WriteLine()
        End If

        ' For Each over the enum's values puts each numeric value into the Integer intRow, so keys
        ' are built from the number, not the member name, e.g. CELL_COLOR & "0". Every regime
        ' value must have a color in colColorRegimeValues, since looking up a missing key raises
        ' an error.
        For Each intRow In System.Enum.GetValues(enuRegime.GetType)
            swInputData.WriteLine(CELL_COLOR & intRow.ToString & "=" & colColorRegimeValues(intRow.ToString))
        Next
        swInputData.WriteLine()

        ' An extra entry under key "-1" is written before the habitat values; fCreateDataObjects
        ' reads that same "-1" key without checking, so it must be present in
        ' colColorHabitatValues.
        swInputData.WriteLine(CELL_COLOR_HABITAT & CStr(-1) & "=" & colColorHabitatValues(CStr(-1)))
        For Each intRow In System.Enum.GetValues(enuHabitat.GetType)
            swInputData.WriteLine(CELL_COLOR_HABITAT & intRow.ToString & "=" & colColorHabitatValues(intRow.ToString))
        Next
        swInputData.WriteLine()

        ' Depth colors use the same "-1" plus enum-value layout as the habitat colors.
        swInputData.WriteLine(CELL_COLOR_DEPTH & CStr(-1) & "=" & colColorDepthValues(CStr(-1)))
        For Each intRow In System.Enum.GetValues(enuDepth.GetType)
            swInputData.WriteLine(CELL_COLOR_DEPTH & intRow.ToString & "=" & colColorDepthValues(intRow.ToString))
        Next
        swInputData.WriteLine()

    End Sub

    ''' <summary>
    ''' Writes the biological section: the stock count, one tab-separated row of eight fields per
    ''' stock, then the B0, R0 and W0 grids of each stock. Stocks are visited in colIdStock order,
    ''' and every other collection is looked up by stock id. Grids missing from a collection, or
    ''' stored as Nothing, are skipped; fCreateDataObjects then loads them as all-zero grids.
    ''' </summary>
    Private Sub fSaveBioInputData(ByRef swInputData As System.IO.StreamWriter, ByRef colIdStock As Collection, ByRef colNameStock As Collection, _
                                   ByRef colvBWinf As Collection, ByRef colvBk As Collection, ByRef colRec As Collection, ByRef colwR As Collection, _
                                   ByRef colM As Collection, ByRef colMob As Collection, ByRef colDispersion As Collection, _
                                   ByVal nRow As String, ByVal nCol As String, _
                                   ByRef colB0 As Collection, ByRef colR0 As Collection, ByRef colW0 As Collection _
                                   )

        Dim intRow As Integer
        Dim strIdStock As String
        Dim intColumn As Integer
        Dim intStock As Integer
        Dim strData As String

        'Table Biological Parameters
        swInputData.WriteLine("[Setting biological parameters]")
        swInputData.WriteLine()
        ' This count is the bound fCreateDataObjects loops to when reading the stock rows back.
        swInputData.WriteLine(N_STOCKS & "=" & colIdStock.Count.ToString)
        For intRow = 1 To colIdStock.Count
            ' Indexing a Collection with an Integer returns the item at that 1-based position; the
            ' item is the stock id used as the key into all the per-stock collections.
            strIdStock = colIdStock(intRow)
            ' Field order is fixed: name, then vBWinf, vBk, Rec, wR, M, Mob and Dispersion, read
            ' back by position 0 to 7 in fCreateDataObjects.
            strData = colNameStock(strIdStock) & ControlChars.Tab & colvBWinf(strIdStock) & ControlChars.Tab & colvBk(strIdStock) & ControlChars.Tab & colRec(strIdStock) & ControlChars.Tab & colwR(strIdStock) & ControlChars.Tab & colM(strIdStock) & ControlChars.Tab & colMob(strIdStock) & ControlChars.Tab & colDispersion(strIdStock)
            ' fCreateDataObjects reads ROW_STOCK & position and sets id = position, so a round
            ' trip only keeps ids that already run "1" to N in order.
            swInputData.WriteLine(ROW_STOCK & strIdStock & "=" & strData)
        Next
        swInputData.WriteLine()

        For intStock = 1 To colIdStock.Count
            strIdStock = colIdStock(intStock)
            ' The Contains check comes first because indexing a missing key raises an error; the
            ' Nothing check then covers a key that is present with no grid.
            If colB0.Contains(strIdStock) Then
                If Not IsNothing(colB0(strIdStock)) Then
                    For intRow = 1 To nRow
                        strData = ""
                        For intColumn = 1 To CInt(nCol) - 1
                            ' The collection item is an Object holding a 2-D array, so this index
                            ' is resolved at run time; the grid must be at least nRow by nCol or
                            ' the access fails.
                            strData = strData & colB0(strIdStock)(intRow - 1, intColumn - 1) & ControlChars.Tab
                        Next
                        strData = strData & colB0(strIdStock)(intRow - 1, intColumn - 1)
                        ' Keys combine stock id and row, e.g. stock "2" row 3 gives STOCK_B0 &
                        ' "2-3", the same key fCreateDataObjects builds.
                        swInputData.WriteLine(STOCK_B0 & strIdStock & "-" & intRow.ToString & "=" & strData)
                    Next
                    swInputData.WriteLine()
                End If
            End If
        Next

        ' R0 and then W0 grids are written in separate passes over the stocks, so all B0 blocks
        ' precede all R0 blocks; the reader finds each row by key, so only the key text matters.
        For intStock = 1 To colIdStock.Count
            strIdStock = colIdStock(intStock)
            If colR0.Contains(strIdStock) Then
                If Not IsNothing(colR0(strIdStock)) Then
                    For intRow = 1 To nRow
                        strData = ""
                        For intColumn = 1 To CInt(nCol) - 1
                            strData = strData & colR0(strIdStock)(intRow - 1, intColumn - 1) & ControlChars.Tab
                        Next
                        strData = strData & colR0(strIdStock)(intRow - 1, intColumn - 1)
                        swInputData.WriteLine(STOCK_R0 & strIdStock & "-" & intRow.ToString & "=" & strData)
                    Next
                    swInputData.WriteLine()
                End If
            End If
        Next

        For intStock = 1 To colIdStock.Count
            strIdStock = colIdStock(intStock)
            If colW0.Contains(strIdStock) Then
                If Not IsNothing(colW0(strIdStock)) Then
                    For intRow = 1 To nRow
                        strData = ""
                        For intColumn = 1 To CInt(nCol) - 1
                            strData = strData & colW0(strIdStock)(intRow - 1, intColumn - 1) & ControlChars.Tab
                        Next
                        strData = strData & colW0(strIdStock)(intRow - 1, intColumn - 1)
                        swInputData.WriteLine(STOCK_W0 & strIdStock & "-" & intRow.ToString & "=" & strData)
                    Next
                    swInputData.WriteLine()
                End If
            End If
        Next

        swInputData.WriteLine()

    End Sub
    ''' <summary>
    ''' Writes the economic section: the fleet count, one fifteen-field row per fleet, the omega
    ''' value, and one price line per fleet holding a price for each stock. Prices live in colPrice
    ''' under "stock id-fleet id" keys.
    ''' </summary>
    Private Sub fSaveEcoInputData(ByRef swInputData As System.IO.StreamWriter, ByRef colIdFleet As Collection, ByRef colNameFleet As Collection, _
                                  ByRef colComTax As Collection, ByRef colFuel As Collection, ByRef colIce As Collection, ByRef colOtherDC As Collection, ByRef colPart As Collection, _
                                  ByRef colNHDMax As Collection, ByRef colNFDMax As Collection, ByRef colCompCosts As Collection, ByRef colMaintCosts As Collection, ByRef colVarEff As Collection, ByRef colCrewSize As Collection, ByRef colK As Collection, _
                                  ByRef colCatch2 As Collection, ByRef colPrice2 As Collection, ByVal omega As String, _
                                  ByRef colIdStock As Collection, ByRef colPrice As Collection)

        Dim intRow As Integer
        Dim intColumn As Integer
        Dim strIdFleet As String
        Dim strIdStock As String
        Dim strData As String

        'Table Economic Parameters
        swInputData.WriteLine("[Setting economic parameters]")
        swInputData.WriteLine()
        swInputData.WriteLine(N_FLEETS & "=" & colIdFleet.Count.ToString)
        For intRow = 1 To colIdFleet.Count
            strIdFleet = colIdFleet(intRow)
            ' Field order is fixed and read back by position 0 to 14: name, ComTax, Fuel, Ice,
            ' OtherDC, Part, NHDMax, NFDMax, CompCosts, MaintCosts, VarEff, CrewSize, K, Catch2,
            ' Price2.
            strData = colNameFleet(strIdFleet) & ControlChars.Tab & _
            colComTax(strIdFleet) & ControlChars.Tab & _
            colFuel(strIdFleet) & ControlChars.Tab & _
            colIce(strIdFleet) & ControlChars.Tab & _
            colOtherDC(strIdFleet) & ControlChars.Tab & _
            colPart(strIdFleet) & ControlChars.Tab & _
            colNHDMax(strIdFleet) & ControlChars.Tab & _
            colNFDMax(strIdFleet) & ControlChars.Tab & _
            colCompCosts(strIdFleet) & ControlChars.Tab & _
            colMaintCosts(strIdFleet) & ControlChars.Tab & _
            colVarEff(strIdFleet) & ControlChars.Tab & _
             colCrewSize(strIdFleet) & ControlChars.Tab & _
             colK(strIdFleet) & ControlChars.Tab & _
             colCatch2(strIdFleet) & ControlChars.Tab & _
             colPrice2(strIdFleet)
            swInputData.WriteLine(ROW_FLEET & strIdFleet & "=" & strData)
        Next
        swInputData.WriteLine()
        ' Omega is one value for the whole section, stored under OMEGA_TRADITION and read back
        ' with CDbl.
        swInputData.WriteLine(OMEGA_TRADITION & "=" & omega)
        swInputData.WriteLine()

        ' Each price line is one fleet's row of the stock-by-fleet price table, with columns in
        ' colIdStock order.
        For intRow = 1 To colIdFleet.Count
            strIdFleet = colIdFleet(intRow)
            strData = ""
            ' The first Count-1 stocks are appended with a trailing tab; the last stock is handled
            ' after the loop so the line ends without a tab.
            For intColumn = 1 To colIdStock.Count - 1
                strIdStock = colIdStock(intColumn)
                If colPrice.Contains(strIdStock & "-" & strIdFleet) Then
                    strData = strData & colPrice(strIdStock & "-" & strIdFleet) & ControlChars.Tab
                Else
                    ' Clearing strData and leaving the loop keeps intColumn on the stock whose
                    ' price is missing, so the check after the loop fails on that same key.
                    strData = ""
                    Exit For
                End If
            Next
            ' With no stocks there is no last cell. intColumn stops at a missing price, if any.
            If colIdStock.Count > 0 Then strIdStock = colIdStock(intColumn)
            ' When any stock's price is missing, the whole line is written empty, and
            ' fCreateDataObjects then skips that fleet.
            If colIdStock.Count > 0 AndAlso colPrice.Contains(strIdStock & "-" & strIdFleet) Then
                strData = strData & colPrice(strIdStock & "-" & strIdFleet)
            Else
                strData = ""
            End If

            ' Tracing two stocks priced 3.5 and 4 for fleet "1": the loop adds "3.5<tab>" from key
            ' "1-1" and exits with intColumn 2, then key "2-1" completes the value "3.5<tab>4".
            swInputData.WriteLine(STOCK_FLEET & strIdFleet & "=" & strData)
        Next
        swInputData.WriteLine()

    End Sub
    ''' <summary>
    ''' Writes one nRow by nCol effort grid per fleet, keyed FLEET_EFFORT &amp; fleet id &amp; "-"
    ''' &amp; row. When colEffort is empty only the header is written and fCreateDataObjects loads
    ''' all-zero effort grids; once it holds anything, each fleet id must have a grid, since no
    ''' Contains check guards the lookup.
    ''' </summary>
    Private Sub fSaveEffortInputData(ByRef swInputData As System.IO.StreamWriter, _
                                     ByRef colIdFleet As Collection, ByVal nRow As String, ByVal nCol As String, _
                                     ByRef colEffort As Collection)

        Dim intRow As Integer
        Dim strIdFleet As String
        Dim intColumn As Integer
        Dim intFleet As Integer
        Dim strData As String

        'Table Effort Grid
        swInputData.WriteLine("[Setting Effort Grid]")
        swInputData.WriteLine()

        If Not colEffort.Count = 0 Then
            For intFleet = 1 To colIdFleet.Count
                strIdFleet = colIdFleet(intFleet)
                For intRow = 1 To nRow
                    strData = ""
                    For intColumn = 1 To CInt(nCol) - 1
                        ' Same tab-joining pattern as the MPA grids: nCol-1 cells with tabs, then
                        ' the last cell after the loop.
                        strData = strData & colEffort(strIdFleet)(intRow - 1, intColumn - 1) & ControlChars.Tab
                    Next
                    strData = strData & colEffort(strIdFleet)(intRow - 1, intColumn - 1)
                    swInputData.WriteLine(FLEET_EFFORT & strIdFleet & "-" & intRow.ToString & "=" & strData)
                Next
                swInputData.WriteLine()
            Next
        End If

    End Sub
    ''' <summary>
    ''' Writes the recreational section: the activity count and one eight-field row per activity,
    ''' then the producer count and one eleven-field row per producer. fCreateDataObjects reads
    ''' these fields by position; it stores 1 for lambda instead of reading field 3, and it derives
    ''' the c2r total from the three c2 parts rather than reading it from the file.
    ''' </summary>
    Private Sub fSaveRecreationalInputData(ByRef swInputData As System.IO.StreamWriter, _
                                           ByRef colIdActivity As Collection, ByRef colNameActivity As Collection, _
                                           ByRef colbetaConsumer As Collection, ByRef colgammaConsumer As Collection, ByRef collambdaConsumer As Collection, _
                                           ByRef colUserMaxNumber As Collection, ByRef coly_t0 As Collection, ByRef colr_t0 As Collection, ByRef colpy_t0 As Collection, _
                                           ByRef colIdProducer As Collection, ByRef colNameProducer As Collection, _
                                           ByRef colc1rProducer As Collection, ByRef colc21rProducer As Collection, ByRef colc22rProducer As Collection, ByRef colc23rProducer As Collection, ByRef colNODProducer As Collection, ByRef colc4rProducer As Collection, ByRef colc5rProducer As Collection, _
                                           ByRef colRecCapital As Collection, ByRef colMainActivity As Collection, ByRef colRevSecondActivities As Collection)

        Dim intRow As Integer
        Dim strIdActivity As String
        Dim strIdProducer As String
        Dim strData As String

        'Table Recreational Parameters
        swInputData.WriteLine("[Setting recreational parameters]")
        swInputData.WriteLine()

        swInputData.WriteLine(N_ACTIVITIES & "=" & colIdActivity.Count)
        For intRow = 1 To colIdActivity.Count
            strIdActivity = colIdActivity(intRow)
            ' Activity field order: name, beta, gamma, lambda, user max number, y_t0, r_t0, py_t0.
            strData = colNameActivity(strIdActivity) & ControlChars.Tab & _
                      colbetaConsumer(strIdActivity) & ControlChars.Tab & _
                      colgammaConsumer(strIdActivity) & ControlChars.Tab & _
                      collambdaConsumer(strIdActivity) & ControlChars.Tab & _
                      colUserMaxNumber(strIdActivity) & ControlChars.Tab & _
                      coly_t0(strIdActivity) & ControlChars.Tab & _
                     colr_t0(strIdActivity) & ControlChars.Tab & _
                     colpy_t0(strIdActivity)
            ' As with stocks, the reader takes the number in the key as the activity id, so ids
            ' must run "1" to N.
            swInputData.WriteLine(ACTIVITIES & strIdActivity & "=" & strData)
        Next
        swInputData.WriteLine()

        swInputData.WriteLine(N_PRODUCERS & "=" & colIdProducer.Count)
        For intRow = 1 To colIdProducer.Count
            strIdProducer = colIdProducer(intRow)
            ' Producer field order: name, c1r, c21r, c22r, c23r, NOD, c4r, c5r, RecCapital,
            ' MainActivity, RevSecondActivities; MainActivity is read back as text, the others
            ' with CDbl.
            strData = colNameProducer(strIdProducer) & ControlChars.Tab & _
                       colc1rProducer(strIdProducer) & ControlChars.Tab & colc21rProducer(strIdProducer) & ControlChars.Tab & _
                       colc22rProducer(strIdProducer) & ControlChars.Tab & colc23rProducer(strIdProducer) & ControlChars.Tab & _
                       colNODProducer(strIdProducer) & ControlChars.Tab & _
                       colc4rProducer(strIdProducer) & ControlChars.Tab & _
                       colc5rProducer(strIdProducer) & ControlChars.Tab & _
                      colRecCapital(strIdProducer) & ControlChars.Tab & _
                       colMainActivity(strIdProducer) & ControlChars.Tab & _
                       colRevSecondActivities(strIdProducer)
            swInputData.WriteLine(PRODUCERS & strIdProducer & "=" & strData)
        Next
        swInputData.WriteLine()

    End Sub
    ''' <summary>
    ''' Writes the interaction section: the row and column types, one line per regime enum member
    ''' holding a value per fleet, one line per stock holding a value per fleet, and one line per
    ''' activity holding a value per producer. Pair values are looked up under "row id-column id"
    ''' keys.
    ''' </summary>
    Private Sub fSaveInteractionInputData(ByRef swInputData As System.IO.StreamWriter, _
                                          ByRef colIdStock As Collection, ByRef colIdFleet As Collection, ByRef colIdActivity As Collection, ByRef colIdProducer As Collection, _
                                          ByVal rowType As String, ByVal columnType As String, _
                                          ByRef colValuesInter As Collection, _
                                          ByRef colInterStockFleet As Collection, ByRef colInterRecreation As Collection)

        Dim intRow As Integer
        Dim intColumn As Integer
        Dim enuRegime As regimeValues
        Dim strData As String

        'Table Interaction Matrix
        swInputData.WriteLine("[Setting Interaction Matrix]")
        swInputData.WriteLine()

        swInputData.WriteLine(INTER_ROW & "=" & rowType)
        swInputData.WriteLine(INTER_COL & "=" & columnType)
        swInputData.WriteLine()

        ' Values are written only when both counts are non-zero; otherwise every regime line gets
        ' an empty value, which fCreateDataObjects skips.
        If colValuesInter.Count > 0 And colIdFleet.Count > 0 Then
            For Each intRow In System.Enum.GetValues(enuRegime.GetType)
                strData = ""
                For intColumn = 1 To colIdFleet.Count - 1
                    ' colIdFleet is indexed with a string here, which is a key lookup rather than
                    ' a position; it relies on each fleet id being stored under a key equal to its
                    ' position, as fCreateDataObjects stores them. The value key is the regime
                    ' number, "-", then the fleet id.
                    strData = strData & colValuesInter(intRow.ToString & "-" & colIdFleet(intColumn.ToString)) & ControlChars.Tab
                Next
                strData = strData & colValuesInter(intRow.ToString & "-" & colIdFleet(intColumn.ToString))
                ' The line's key is the enum member's name, not its number, and fCreateDataObjects
                ' reads it back through the same GetName call.
                swInputData.WriteLine([Enum].GetName(enuRegime.GetType, intRow) & "=" & strData)
            Next
        Else
            ' Writing an empty line per member keeps every regime key present, since
            ' fCreateDataObjects looks each one up without a Contains check.
            For Each intRow In System.Enum.GetValues(enuRegime.GetType)
                strData = ""
                swInputData.WriteLine([Enum].GetName(enuRegime.GetType, intRow) & "=" & strData)
            Next
        End If
        swInputData.WriteLine()

        ' Stock-by-fleet table: one line per stock with columns in colIdFleet order, built with
        ' the same trailing-tab pattern as the grids.
        For intRow = 1 To colIdStock.Count
            strData = ""
            For intColumn = 1 To colIdFleet.Count - 1
                If Not colInterStockFleet.Contains(colIdStock(intRow) & "-" & colIdFleet(intColumn)) Then
                    strData = ""
                    Exit For
                Else
                    strData = strData & colInterStockFleet(colIdStock(intRow) & "-" & colIdFleet(intColumn)) & ControlChars.Tab
                End If
            Next
            ' With no fleets the loop leaves intColumn at 1, and colIdFleet(1) would throw, so the
            ' count is tested before the last cell. A missing entry stops the loop there, so the
            ' whole line is written empty.
            If colIdFleet.Count = 0 Then
                strData = ""
            ElseIf Not colInterStockFleet.Contains(colIdStock(intRow) & "-" & colIdFleet(intColumn)) Then
                strData = ""
            Else
                strData = strData & colInterStockFleet(colIdStock(intRow) & "-" & colIdFleet(intColumn))
            End If

            ' The key is INTER_STOCK_FLEET & stock id; fCreateDataObjects treats a missing or
            ' empty line as no entries for that stock.
            swInputData.WriteLine(INTER_STOCK_FLEET & colIdStock(intRow) & "=" & strData)
        Next
        swInputData.WriteLine()

        ' Activity-by-producer table, keyed "activity id-producer id" in colInterRecreation, with
        ' producer columns in colIdProducer order.
        For intRow = 1 To colIdActivity.Count
            strData = ""
            For intColumn = 1 To colIdProducer.Count - 1
                If Not colInterRecreation.Contains(colIdActivity(intRow) & "-" & colIdProducer(intColumn)) Then
                    strData = ""
                Else
                    strData = strData & colInterRecreation(colIdActivity(intRow) & "-" & colIdProducer(intColumn)) & ControlChars.Tab
                End If
            Next
            If colIdProducer.Count = 0 Then
                strData = ""
            ElseIf Not colInterRecreation.Contains(colIdActivity(intRow) & "-" & colIdProducer(intColumn)) Then
                strData = ""
            Else
                strData = strData & colInterRecreation(colIdActivity(intRow) & "-" & colIdProducer(intColumn))
            End If
            ' fCreateDataObjects reads this line for every activity and splits it into N_PRODUCERS
            ' values by position.
            swInputData.WriteLine(INTER_RECRE & colIdActivity(intRow) & "=" & strData)
        Next
        swInputData.WriteLine()

    End Sub
    ''' <summary>
    ''' Writes the F0 table, one line per stock with a value per fleet taken from colF0 under "stock
    ''' id-fleet id" keys. An empty colF0 writes only the header; otherwise every stock-fleet pair
    ''' must be present, because these lookups have no Contains check.
    ''' </summary>
    Private Sub fSaveBioEcoInputData(ByRef swInputData As System.IO.StreamWriter, _
                                     ByRef colIdStock As Collection, ByRef colIdFleet As Collection, ByRef colF0 As Collection)

        Dim intRow As Integer
        Dim intColumn As Integer
        Dim strData As String

        'Table Biologic-Economic Parameters
        swInputData.WriteLine("[Setting biologic-economic parameters]")
        swInputData.WriteLine()

        If Not colF0.Count = 0 Then
            For intRow = 1 To colIdStock.Count
                strData = ""
                For intColumn = 1 To colIdFleet.Count - 1
                    strData = strData & colF0(colIdStock(intRow) & "-" & colIdFleet(intColumn)) & ControlChars.Tab
                Next
                strData = strData & colF0(colIdStock(intRow) & "-" & colIdFleet(intColumn))

                ' fCreateDataObjects reads FISHING_MORTALITY & stock number back into its F0
                ' collection under the same pair keys.
                swInputData.WriteLine(FISHING_MORTALITY & colIdStock(intRow) & "=" & strData)
            Next
            swInputData.WriteLine()
        End If

    End Sub
    ''' <summary>
    ''' Writes the five general values one per line; the section has no blank line after its header
    ''' or at its end, which makes no difference to the reader since it skips lines without "=".
    ''' </summary>
    Private Sub fSaveGeneralInputData(ByRef swInputData As System.IO.StreamWriter, _
                                     ByVal valHorizon As String, ByVal valStocasticity As String, ByVal valOppC As String, ByVal valDisc As String, ByVal valEffortUnits As String)
        'Table General Parameters
        swInputData.WriteLine("[Setting general parameters]")
        swInputData.WriteLine(SIMULATION_HORIZON & "=" & valHorizon)
        swInputData.WriteLine(STOCASTICITY & "=" & valStocasticity)
        swInputData.WriteLine(OPPC & "=" & valOppC)
        swInputData.WriteLine(DISC & "=" & valDisc)
        swInputData.WriteLine(EFFORT_UNITS & "=" & valEffortUnits)

    End Sub

    ''' <summary>
    ''' Writes the full input file from the built data objects. It has no Nothing or Contains checks
    ''' (only a price line counts its stocks), so every grid, price, effort, F0 and interaction
    ''' entry must exist for every id, or the lookup throws.
    ''' </summary>
    Friend Sub fSaveInputData(ByVal fileInput As String, ByRef oMPAGrid As cMPAGrid, ByRef oBioParameters As cBioParameters, _
                              ByRef oEcoParameters As cEcoParameters, ByRef oInterMatrix As cInterMatrix, _
                              ByRef oRecreParameters As cRecreParameters, ByRef oBioEcoParameters As cBioEcoParameters, ByRef oGeneralParameters As cGeneralParameters)

        ' Overwrites or creates fileInput; everything below appends to this one writer in the same
        ' section order as fSavePartialInputData.
        Dim swInputData As New System.IO.StreamWriter(fileInput)

        Dim strData As String
        Dim strIdStock As String
        Dim strIdFleet As String
        Dim strIdActivity As String
        Dim strIdProducer As String

        Dim intRow As Integer
        Dim intColumn As Integer
        Dim intIndex As Integer

        ' Used only for GetType, to enumerate the regime, habitat and depth values.
        Dim enuRegime As regimeValues
        Dim enuHabitat As habitatValues
        Dim enuDepth As depthValues


        'Table MPA Parameters
        swInputData.WriteLine("[Setting MPA]")
        swInputData.WriteLine()
        ' Grid type, area and size come from the grid object; fnRow and fnCol here also size every
        ' grid written below.
        swInputData.WriteLine(TYPE_MPA & "=" & CStr(oMPAGrid.fMPAType))
        swInputData.WriteLine(AREA_SIZE & "=" & CStr(oMPAGrid.fAreaSize))
        swInputData.WriteLine(N_ROW & "=" & CStr(oMPAGrid.fnRow))
        swInputData.WriteLine(N_COL & "=" & CStr(oMPAGrid.fnCol))
        swInputData.WriteLine()

        ' Unlike fSaveMPAInputData, the three grids are written without a Nothing check, so
        ' oMPAGrid must hold all three at fnRow by fnCol.
        For intRow = 1 To oMPAGrid.fnRow
            strData = ""
            ' Same pattern as the other grids: fnCol-1 cells with tabs, and intColumn left at
            ' fnCol for the last cell.
            For intColumn = 1 To oMPAGrid.fnCol - 1
                strData = strData & oMPAGrid.fMPAValues(intRow - 1, intColumn - 1) & ControlChars.Tab
            Next
            strData = strData & oMPAGrid.fMPAValues(intRow - 1, intColumn - 1)
            swInputData.WriteLine(VALUES & intRow.ToString & "=" & strData)
        Next

        swInputData.WriteLine()

        For intRow = 1 To oMPAGrid.fnRow
            strData = ""
            For intColumn = 1 To oMPAGrid.fnCol - 1
                strData = strData & oMPAGrid.fMPAQuality(intRow - 1, intColumn - 1) & ControlChars.Tab
            Next
            strData = strData & oMPAGrid.fMPAQuality(intRow - 1, intColumn - 1)
            swInputData.WriteLine(MPA_QUALITY & intRow.ToString & "=" & strData)
        Next
        swInputData.WriteLine()
        For intRow = 1 To oMPAGrid.fnRow
            strData = ""
            For intColumn = 1 To oMPAGrid.fnCol - 1
                strData = strData & oMPAGrid.fMPADepth(intRow - 1, intColumn - 1) & ControlChars.Tab
            Next
            strData = strData & oMPAGrid.fMPADepth(intRow - 1, intColumn - 1)
            swInputData.WriteLine(MPA_DEPTH & intRow.ToString & "=" & strData)
        Next
        swInputData.WriteLine()

        For Each intRow In System.Enum.GetValues(enuRegime.GetType)
            ' Colors are fetched by the enum number as text, e.g. "0", the same key form
            ' fCreateDataObjects uses when it builds the color collections.
            swInputData.WriteLine(CELL_COLOR & intRow.ToString & "=" & oMPAGrid.fColor(intRow.ToString))
        Next
        swInputData.WriteLine()

        swInputData.WriteLine(CELL_COLOR_HABITAT & CStr(-1) & "=" & oMPAGrid.fColorHabitat(CStr(-1)))
        For Each intRow In System.Enum.GetValues(enuHabitat.GetType)
            swInputData.WriteLine(CELL_COLOR_HABITAT & intRow.ToString & "=" & oMPAGrid.fColorHabitat(intRow.ToString))
        Next
        ' The depth "-1" line sits before the blank line, inside the habitat block, while the
        ' other depth lines follow it; the reader finds each line by key, so this placement does
        ' not affect loading.
        swInputData.WriteLine(CELL_COLOR_DEPTH & CStr(-1) & "=" & oMPAGrid.fColorDepth(CStr(-1)))
        swInputData.WriteLine()

        For Each intRow In System.Enum.GetValues(enuDepth.GetType)
            swInputData.WriteLine(CELL_COLOR_DEPTH & intRow.ToString & "=" & oMPAGrid.fColorDepth(intRow.ToString))
        Next
        swInputData.WriteLine()


        'Table Biological Parameters
        swInputData.WriteLine("[Setting biological parameters]")
        swInputData.WriteLine()
        ' Stock rows carry the same eight fields in the same order as in fSaveBioInputData.
        swInputData.WriteLine(N_STOCKS & "=" & oBioParameters.fIdStock.Count.ToString)
        For intRow = 1 To oBioParameters.fIdStock.Count
            strIdStock = oBioParameters.fIdStock(intRow)
            strData = oBioParameters.fNameStock(strIdStock) & ControlChars.Tab & _
            oBioParameters.fvBWinf(strIdStock) & ControlChars.Tab & _
            oBioParameters.fvBk(strIdStock) & ControlChars.Tab & _
            oBioParameters.fRec(strIdStock) & ControlChars.Tab & _
            oBioParameters.fwR(strIdStock) & ControlChars.Tab & _
            oBioParameters.fM(strIdStock) & ControlChars.Tab & _
            oBioParameters.fMob(strIdStock) & ControlChars.Tab & _
            oBioParameters.fDispersion(strIdStock)
            swInputData.WriteLine(ROW_STOCK & strIdStock & "=" & strData)
        Next
        swInputData.WriteLine()

        ' B0, R0 and W0 grids are written for every stock with no presence check, each sized by
        ' the MPA grid.
        For intIndex = 1 To oBioParameters.fIdStock.Count
            strIdStock = oBioParameters.fIdStock(intIndex)
            For intRow = 1 To oMPAGrid.fnRow
                strData = ""
                For intColumn = 1 To oMPAGrid.fnCol - 1
                    strData = strData & oBioParameters.fB0(strIdStock)(intRow - 1, intColumn - 1) & ControlChars.Tab
                Next
                strData = strData & oBioParameters.fB0(strIdStock)(intRow - 1, intColumn - 1)
                swInputData.WriteLine(STOCK_B0 & strIdStock & "-" & intRow.ToString & "=" & strData)
            Next
            swInputData.WriteLine()
        Next

        For intIndex = 1 To oBioParameters.fIdStock.Count
            strIdStock = oBioParameters.fIdStock(intIndex)
            For intRow = 1 To oMPAGrid.fnRow
                strData = ""
                For intColumn = 1 To oMPAGrid.fnCol - 1
                    strData = strData & oBioParameters.fR0(strIdStock)(intRow - 1, intColumn - 1) & ControlChars.Tab
                Next
                strData = strData & oBioParameters.fR0(strIdStock)(intRow - 1, intColumn - 1)
                swInputData.WriteLine(STOCK_R0 & strIdStock & "-" & intRow.ToString & "=" & strData)
            Next
            swInputData.WriteLine()
        Next

        For intIndex = 1 To oBioParameters.fIdStock.Count
            strIdStock = oBioParameters.fIdStock(intIndex)
            For intRow = 1 To oMPAGrid.fnRow
                strData = ""
                For intColumn = 1 To oMPAGrid.fnCol - 1
                    strData = strData & oBioParameters.fW0(strIdStock)(intRow - 1, intColumn - 1) & ControlChars.Tab
                Next
                strData = strData & oBioParameters.fW0(strIdStock)(intRow - 1, intColumn - 1)
                swInputData.WriteLine(STOCK_W0 & strIdStock & "-" & intRow.ToString & "=" & strData)
            Next
            swInputData.WriteLine()
        Next

        swInputData.WriteLine()


        'Table Economic Parameters
        swInputData.WriteLine("[Setting economic parameters]")
        swInputData.WriteLine()
        swInputData.WriteLine(N_FLEETS & "=" & oEcoParameters.fIdFleet.Count.ToString)
        For intRow = 1 To oEcoParameters.fIdFleet.Count
            strIdFleet = oEcoParameters.fIdFleet(intRow)
            ' Fleet rows carry the same fifteen fields, in the same order, as in
            ' fSaveEcoInputData.
            strData = oEcoParameters.fNameFleet(strIdFleet) & ControlChars.Tab & _
            oEcoParameters.fComTax(strIdFleet) & ControlChars.Tab & _
            oEcoParameters.fFuel(strIdFleet) & ControlChars.Tab & _
            oEcoParameters.fIce(strIdFleet) & ControlChars.Tab & _
            oEcoParameters.fOtherDC(strIdFleet) & ControlChars.Tab & _
            oEcoParameters.fPart(strIdFleet) & ControlChars.Tab & _
            oEcoParameters.fNHDMax(strIdFleet) & ControlChars.Tab & _
            oEcoParameters.fNFDMax(strIdFleet) & ControlChars.Tab & _
            oEcoParameters.fCompCosts(strIdFleet) & ControlChars.Tab & _
            oEcoParameters.fMaintCosts(strIdFleet) & ControlChars.Tab & _
            oEcoParameters.fVarEff(strIdFleet) & ControlChars.Tab & _
            oEcoParameters.fCrewSize(strIdFleet) & ControlChars.Tab & _
            oEcoParameters.fK(strIdFleet) & ControlChars.Tab & _
            oEcoParameters.fCatch2(strIdFleet) & ControlChars.Tab & _
            oEcoParameters.fPrice2(strIdFleet)
            swInputData.WriteLine(ROW_FLEET & strIdFleet & "=" & strData)
        Next
        swInputData.WriteLine()
        ' fTradition is written under OMEGA_TRADITION, the key whose value fCreateDataObjects
        ' passes to oEcoParameters.fNew.
        swInputData.WriteLine(OMEGA_TRADITION & "=" & oEcoParameters.fTradition)
        swInputData.WriteLine()

        ' Price lines use the same layout as in fSaveEcoInputData but without Contains checks, so
        ' every stock-fleet price must exist.
        For intRow = 1 To oEcoParameters.fIdFleet.Count
            strIdFleet = oEcoParameters.fIdFleet(intRow)
            strData = ""
            For intColumn = 1 To oBioParameters.fIdStock.Count - 1
                strIdStock = oBioParameters.fIdStock(intColumn)
                strData = strData & oEcoParameters.fPrice(strIdStock & "-" & strIdFleet) & ControlChars.Tab
            Next
            ' With no stocks the loop leaves intColumn at 1 and fIdStock(1) would fail, so the
            ' last cell is only added when a stock exists; the fleet then gets an empty line.
            If oBioParameters.fIdStock.Count > 0 Then
                strIdStock = oBioParameters.fIdStock(intColumn)
                strData = strData & oEcoParameters.fPrice(strIdStock & "-" & strIdFleet)
            End If

            swInputData.WriteLine(STOCK_FLEET & strIdFleet & "=" & strData)
        Next
        swInputData.WriteLine()

        'Table Effort Grid
        swInputData.WriteLine("[Setting Effort Grid]")
        swInputData.WriteLine()

        ' Every fleet gets an effort grid here, so fEffort must hold one for each fleet id.
        For intIndex = 1 To oEcoParameters.fIdFleet.Count
            strIdFleet = oEcoParameters.fIdFleet(intIndex)
            For intRow = 1 To oMPAGrid.fnRow
                strData = ""
                For intColumn = 1 To oMPAGrid.fnCol - 1
                    strData = strData & oEcoParameters.fEffort(strIdFleet)(intRow - 1, intColumn - 1) & ControlChars.Tab
                Next
                strData = strData & oEcoParameters.fEffort(strIdFleet)(intRow - 1, intColumn - 1)
                swInputData.WriteLine(FLEET_EFFORT & strIdFleet & "-" & intRow.ToString & "=" & strData)
            Next
            swInputData.WriteLine()
        Next

        'Table Recreational Parameters
        swInputData.WriteLine("[Setting recreational parameters]")
        swInputData.WriteLine()

        swInputData.WriteLine(N_ACTIVITIES & "=" & oRecreParameters.fIdActivity.Count)
        For intRow = 1 To oRecreParameters.fIdActivity.Count
            strIdActivity = oRecreParameters.fIdActivity(intRow)
            ' Activity rows repeat the eight-field order of fSaveRecreationalInputData.
            strData = oRecreParameters.fNameActivity(strIdActivity) & ControlChars.Tab & _
                      oRecreParameters.fbetaConsumer(strIdActivity) & ControlChars.Tab & _
                      oRecreParameters.fgammaConsumer(strIdActivity) & ControlChars.Tab & _
                      oRecreParameters.flambdaConsumer(strIdActivity) & ControlChars.Tab & _
                      oRecreParameters.fUserMaxNumber(strIdActivity) & ControlChars.Tab & _
                      oRecreParameters.fy_t0(strIdActivity) & ControlChars.Tab & _
                      oRecreParameters.fr_t0(strIdActivity) & ControlChars.Tab & _
                      oRecreParameters.fpy_t0(strIdActivity)
            swInputData.WriteLine(ACTIVITIES & strIdActivity & "=" & strData)
        Next
        swInputData.WriteLine()

        swInputData.WriteLine(N_PRODUCERS & "=" & oRecreParameters.fIdProducer.Count)
        For intRow = 1 To oRecreParameters.fIdProducer.Count
            strIdProducer = oRecreParameters.fIdProducer(intRow)
            ' Producer rows repeat the eleven-field order; the c2r total is not written because
            ' the reader recomputes it.
            strData = oRecreParameters.fNameProducer(strIdProducer) & ControlChars.Tab & _
                      oRecreParameters.fc1rProducer(strIdProducer) & ControlChars.Tab & oRecreParameters.fc21rProducer(strIdProducer) & ControlChars.Tab & _
                      oRecreParameters.fc22rProducer(strIdProducer) & ControlChars.Tab & oRecreParameters.fc23rProducer(strIdProducer) & ControlChars.Tab & _
                      oRecreParameters.fNODProducer(strIdProducer) & ControlChars.Tab & _
                      oRecreParameters.fc4rProducer(strIdProducer) & ControlChars.Tab & _
                      oRecreParameters.fc5rProducer(strIdProducer) & ControlChars.Tab & _
                      oRecreParameters.fRecCapital(strIdProducer) & ControlChars.Tab & _
                      oRecreParameters.fMainActivity(strIdProducer) & ControlChars.Tab & _
                      oRecreParameters.fRevSecondActivities(strIdProducer)
            swInputData.WriteLine(PRODUCERS & strIdProducer & "=" & strData)
        Next
        swInputData.WriteLine()

        'Table Interaction Matrix
        swInputData.WriteLine("[Setting Interaction Matrix]")
        swInputData.WriteLine()

        ' Row and column types are written under separate keys; fCreateDataObjects passes them to
        ' oInterMatrix.fNew in column, row order.
        swInputData.WriteLine(INTER_ROW & "=" & oInterMatrix.frowType)
        swInputData.WriteLine(INTER_COL & "=" & oInterMatrix.fcolumnType)
        swInputData.WriteLine()

        ' Only the size of the value collection is tested; once it holds values, every
        ' regime-fleet key must exist.
        If oInterMatrix.fcolValuesInter.Count > 0 Then
            For Each intRow In System.Enum.GetValues(enuRegime.GetType)
                strData = ""
                For intColumn = 1 To oEcoParameters.fIdFleet.Count - 1
                    ' fIdFleet is indexed by the column number as a string key, relying on fleet
                    ' ids being stored under keys equal to their position.
                    strData = strData & oInterMatrix.fcolValuesInter(intRow.ToString & "-" & oEcoParameters.fIdFleet(intColumn.ToString)) & ControlChars.Tab
                Next
                strData = strData & oInterMatrix.fcolValuesInter(intRow.ToString & "-" & oEcoParameters.fIdFleet(intColumn.ToString))
                swInputData.WriteLine([Enum].GetName(enuRegime.GetType, intRow) & "=" & strData)
            Next
        Else
            For Each intRow In System.Enum.GetValues(enuRegime.GetType)
                strData = ""
                swInputData.WriteLine([Enum].GetName(enuRegime.GetType, intRow) & "=" & strData)
            Next
        End If
        swInputData.WriteLine()

        ' Stock-fleet interaction values come from oBioEcoParameters, where fCreateDataObjects
        ' stores them; every pair must be present.
        For intRow = 1 To oBioParameters.fIdStock.Count
            strData = ""
            For intColumn = 1 To oEcoParameters.fIdFleet.Count - 1
                strData = strData & oBioEcoParameters.fInterStockFleet(oBioParameters.fIdStock(intRow) & "-" & oEcoParameters.fIdFleet(intColumn)) & ControlChars.Tab
            Next
            strData = strData & oBioEcoParameters.fInterStockFleet(oBioParameters.fIdStock(intRow) & "-" & oEcoParameters.fIdFleet(intColumn))

            swInputData.WriteLine(INTER_STOCK_FLEET & oBioParameters.fIdStock(intRow) & "=" & strData)
        Next
        swInputData.WriteLine()

        ' Activity-producer values come from oRecreParameters, since fCreateDataObjects hands
        ' colInterRecreation to that object.
        For intRow = 1 To oRecreParameters.fIdActivity.Count
            strData = ""
            For intColumn = 1 To oRecreParameters.fIdProducer.Count - 1
                strData = strData & oRecreParameters.fInterRecreation(oRecreParameters.fIdActivity(intRow) & "-" & oRecreParameters.fIdProducer(intColumn)) & ControlChars.Tab
            Next
            strData = strData & oRecreParameters.fInterRecreation(oRecreParameters.fIdActivity(intRow) & "-" & oRecreParameters.fIdProducer(intColumn))
            swInputData.WriteLine(INTER_RECRE & oRecreParameters.fIdActivity(intRow) & "=" & strData)
        Next
        swInputData.WriteLine()

        'Table Biologic-Economic Parameters
        swInputData.WriteLine("[Setting biologic-economic parameters]")
        swInputData.WriteLine()

        ' F0 values for every stock-fleet pair; this is the table passed to fCalculateq0 after
        ' loading.
        For intRow = 1 To oBioParameters.fIdStock.Count
            strData = ""
            For intColumn = 1 To oEcoParameters.fIdFleet.Count - 1
                strData = strData & oBioEcoParameters.fF0(oBioParameters.fIdStock(intRow) & "-" & oEcoParameters.fIdFleet(intColumn)) & ControlChars.Tab
            Next
            strData = strData & oBioEcoParameters.fF0(oBioParameters.fIdStock(intRow) & "-" & oEcoParameters.fIdFleet(intColumn))

            swInputData.WriteLine(FISHING_MORTALITY & oBioParameters.fIdStock(intRow) & "=" & strData)
        Next
        swInputData.WriteLine()

        'Table General Parameters
        swInputData.WriteLine("[Setting general parameters]")
        ' General values go last, as in fSaveGeneralInputData.
        swInputData.WriteLine(SIMULATION_HORIZON & "=" & oGeneralParameters.fHorizon)
        swInputData.WriteLine(STOCASTICITY & "=" & oGeneralParameters.fStocasticity)
        swInputData.WriteLine(OPPC & "=" & oGeneralParameters.fOppC)
        swInputData.WriteLine(DISC & "=" & oGeneralParameters.fDisc)
        swInputData.WriteLine(EFFORT_UNITS & "=" & oGeneralParameters.fEffortUnits)

        ' Close flushes all written sections to disk and releases the file.
        swInputData.Close()
        swInputData = Nothing

    End Sub

    ''' <summary>
    ''' Converts the raw key collection from fLoadInputData into the seven parameter objects,
    ''' calling each object's fNew in turn: MPA grid, biological, economic, interaction matrix,
    ''' recreational, biologic-economic, then general. Ids are not read from the file but generated
    ''' as position numbers "1" to N from the count keys. The order matters: the interaction and
    ''' biologic-economic steps look ids up in oEcoParameters and oBioParameters, which must already
    ''' be built. An unrecognized MPA type jumps to NewFile and leaves every object as passed in.
    ''' </summary>
    Friend Sub fCreateDataObjects(ByRef colInputData As Collection, _
                                  ByRef oMPAGrid As cMPAGrid, _
                                  ByRef oBioParameters As cBioParameters, _
                                  ByRef oEcoParameters As cEcoParameters, _
                                  ByRef oInterMatrix As cInterMatrix, _
                                  ByRef oRecreParameters As cRecreParameters, _
                                  ByRef oBioEcoParameters As cBioEcoParameters, _
                                  ByRef oGeneralParameters As cGeneralParameters)

        Dim strValues As String
        Dim arrValues() As String

        Dim intRow As Integer
        Dim nRow As Integer
        Dim intColumn As Integer
        Dim nCol As Integer
        Dim intValues As Integer

        ' Holds an enum value whose type is passed to oMPAGrid.fNew: a regimeValues for regime
        ' grids, a defaultEnum otherwise.
        Dim enuColor As [Enum]
        Dim enuDefault As defaultEnum
        Dim enuRegime As regimeValues
        Dim enuHabitat As habitatValues
        Dim enuDepth As depthValues

        Dim matMPAValues As Integer(,)
        Dim matMPAQuality As Double(,)
        Dim matMPADepth As Double(,)

        'DATA MPA
        nRow = CShort(colInputData(N_ROW))
        nCol = CShort(colInputData(N_COL))

        ' ReDim takes upper bounds, so each grid gets nRow by nCol cells indexed from 0, all
        ' starting at zero.
        ReDim matMPAValues(nRow - 1, nCol - 1)
        ReDim matMPAQuality(nRow - 1, nCol - 1)
        ReDim matMPADepth(nRow - 1, nCol - 1)

        For intRow = 1 To nRow
            ' Every row key must be present, because indexing a Collection with a missing key
            ' raises an error; all three grids are therefore required.
            strValues = CStr(colInputData(VALUES & intRow.ToString))
            ' A row with fewer than nCol values leaves the remaining cells at zero, while one with
            ' more raises an index error. "1<tab>0<tab>2" gives the Integers 1, 0 and 2 in cells 0
            ' to 2.
            arrValues = strValues.Split(ControlChars.Tab)
            For intValues = 0 To arrValues.Length - 1
                matMPAValues(intRow - 1, intValues) = CInt(arrValues(intValues))
            Next

            strValues = CStr(colInputData(MPA_QUALITY & intRow.ToString))
            arrValues = strValues.Split(ControlChars.Tab)
            For intValues = 0 To arrValues.Length - 1
                matMPAQuality(intRow - 1, intValues) = CDbl(arrValues(intValues))
            Next

            strValues = CStr(colInputData(MPA_DEPTH & intRow.ToString))
            arrValues = strValues.Split(ControlChars.Tab)
            For intValues = 0 To arrValues.Length - 1
                matMPADepth(intRow - 1, intValues) = CDbl(arrValues(intValues))
            Next
        Next

        Dim colColorRegimeValues As Collection
        Dim colColorHabitatValues As Collection
        Dim colColorDepthValues As Collection


        colColorRegimeValues = New Collection
        colColorHabitatValues = New Collection
        colColorDepthValues = New Collection


        ' The stored text is compared with the typeMPA members as a number; a value matching none
        ' of them sends control to NewFile, so no object is built.
        Select Case colInputData(TYPE_MPA)
            Case typeMPA.REGIME
                ' Regime grids pass a regimeValues value, while habitat and depth grids both pass
                ' a defaultEnum.
                enuColor = enuRegime
            Case typeMPA.HABITAT
                enuColor = enuDefault
            Case typeMPA.DEPTH
                enuColor = enuDefault
            Case Else
                GoTo NewFile
        End Select


        ' All three color lists are read whatever the grid type, so every color key must exist in
        ' the file; they are keyed by the enum number as text, as the writers produce them.
        For Each intRow In System.Enum.GetValues(enuRegime.GetType)
            colColorRegimeValues.Add(colInputData(CELL_COLOR & intRow.ToString), intRow.ToString)
        Next
        ' The "-1" habitat and depth entries come first, as both writers place them.
        colColorHabitatValues.Add(colInputData(CELL_COLOR_HABITAT & CStr(-1)), CStr(-1))
        For Each intRow In System.Enum.GetValues(enuHabitat.GetType)
            colColorHabitatValues.Add(colInputData(CELL_COLOR_HABITAT & intRow.ToString), intRow.ToString)
        Next
        colColorDepthValues.Add(colInputData(CELL_COLOR_DEPTH & CStr(-1)), CStr(-1))
        For Each intRow In System.Enum.GetValues(enuDepth.GetType)
            colColorDepthValues.Add(colInputData(CELL_COLOR_DEPTH & intRow.ToString), intRow.ToString)
        Next

        ' Type and grid size are passed as Short and area as Double, together with the three grids
        ' and the color collections built above.
        oMPAGrid.fNew(CShort(colInputData(TYPE_MPA)), enuColor, colColorRegimeValues, colColorHabitatValues, colColorDepthValues, CShort(nRow), CShort(nCol), CDbl(colInputData(AREA_SIZE)), matMPAValues, matMPAQuality, matMPADepth)
        ' Setting a local to Nothing does not affect an object that another variable still refers
        ' to.
        colColorRegimeValues = Nothing
        colColorHabitatValues = Nothing
        colColorDepthValues = Nothing

        'DATA BIO
        Dim k As Integer

        Dim colIdStock As Collection
        Dim colNameStock As Collection
        Dim colvBWinf As Collection
        Dim colvBk As Collection
        Dim colRec As Collection
        Dim colwR As Collection
        Dim colM As Collection
        Dim colMob As Collection
        Dim colDispersion As Collection
        Dim colB0 As Collection
        Dim colR0 As Collection
        Dim colW0 As Collection

        colIdStock = New Collection
        colNameStock = New Collection
        colvBWinf = New Collection
        colvBk = New Collection
        colRec = New Collection
        colwR = New Collection
        colM = New Collection
        colMob = New Collection
        colDispersion = New Collection
        colB0 = New Collection
        colR0 = New Collection
        colW0 = New Collection

        ' Each stock id is its position number, so the ROW_STOCK keys must run from 1 to N_STOCKS
        ' without gaps or the lookup raises an error.
        For intRow = 1 To CInt(colInputData(N_STOCKS))
            strValues = CStr(colInputData(ROW_STOCK & intRow.ToString))
            arrValues = strValues.Split(ControlChars.Tab)
            ' The id is stored under a key equal to itself, which lets later code look ids up by
            ' their position given as a string.
            colIdStock.Add(intRow.ToString, intRow.ToString)
            ' Positions 0 to 7 follow the field order of the writers; only the name stays text.
            colNameStock.Add(arrValues(0), intRow.ToString)
            colvBWinf.Add(CDbl(arrValues(1)), intRow.ToString)
            colvBk.Add(CDbl(arrValues(2)), intRow.ToString)
            colRec.Add(CDbl(arrValues(3)), intRow.ToString)
            colwR.Add(CDbl(arrValues(4)), intRow.ToString)
            colM.Add(CDbl(arrValues(5)), intRow.ToString)
            colMob.Add(CDbl(arrValues(6)), intRow.ToString)
            colDispersion.Add(CDbl(arrValues(7)), intRow.ToString)

            Dim matB0 As Double(,)
            Dim matR0 As Double(,)
            Dim matW0 As Double(,)

            Dim i_Index As Integer

            ' The bounds come from subtracting 1 from the stored strings, converted at run time.
            ' The new grids are zero-filled, so any row missing from the file stays all zero,
            ' matching a writer that skipped an absent grid.
            matB0 = New Double(CInt(colInputData(N_ROW) - 1), CInt(colInputData(N_COL) - 1)) {}
            matR0 = New Double(CInt(colInputData(N_ROW) - 1), CInt(colInputData(N_COL) - 1)) {}
            matW0 = New Double(CInt(colInputData(N_ROW) - 1), CInt(colInputData(N_COL) - 1)) {}
            ' Each grid row is optional, so a stock can have some rows given and the rest left at
            ' zero.
            For k = 1 To CInt(colInputData(N_ROW))
                If colInputData.Contains(STOCK_B0 & intRow.ToString & "-" & k.ToString) Then
                    strValues = CStr(colInputData(STOCK_B0 & intRow.ToString & "-" & k.ToString))
                    arrValues = strValues.Split(ControlChars.Tab)
                    For i_Index = 0 To arrValues.Length - 1
                        matB0(k - 1, i_Index) = CDbl(arrValues(i_Index))
                    Next
                End If
                If colInputData.Contains(STOCK_R0 & intRow.ToString & "-" & k.ToString) Then
                    strValues = CStr(colInputData(STOCK_R0 & intRow.ToString & "-" & k.ToString))
                    arrValues = strValues.Split(ControlChars.Tab)
                    For i_Index = 0 To arrValues.Length - 1
                        matR0(k - 1, i_Index) = CDbl(arrValues(i_Index))
                    Next
                End If
                If colInputData.Contains(STOCK_W0 & intRow.ToString & "-" & k.ToString) Then
                    strValues = CStr(colInputData(STOCK_W0 & intRow.ToString & "-" & k.ToString))
                    arrValues = strValues.Split(ControlChars.Tab)
                    For i_Index = 0 To arrValues.Length - 1
                        matW0(k - 1, i_Index) = CDbl(arrValues(i_Index))
                    Next
                End If
            Next

            ' All three grids are stored under the stock id even when the file held none of their
            ' rows.
            colB0.Add(matB0, intRow.ToString)
            colR0.Add(matR0, intRow.ToString)
            colW0.Add(matW0, intRow.ToString)
        Next

        oBioParameters.fNew(colIdStock, colNameStock, colvBWinf, colvBk, colRec, colwR, colM, colMob, colDispersion, colB0, colR0, colW0)
        colNameStock = Nothing
        colvBWinf = Nothing
        colvBk = Nothing
        colRec = Nothing
        colwR = Nothing
        colM = Nothing
        colMob = Nothing
        colDispersion = Nothing
        colB0 = Nothing
        colR0 = Nothing
        colW0 = Nothing


        'DATA ECO
        Dim colIdFleet As Collection
        Dim colNameFleet As Collection
        Dim colComTax As Collection
        Dim colFuel As Collection
        Dim colIce As Collection
        Dim colOtherDC As Collection
        Dim colPart As Collection
        Dim colNHDMax As Collection
        Dim colNFDMax As Collection
        Dim colCompCosts As Collection
        Dim colMaintCosts As Collection
        Dim colVarEff As Collection
        Dim colCrewSize As Collection
        Dim colK As Collection
        Dim colPrice As Collection
        Dim colCatch2 As Collection
        Dim colPrice2 As Collection
        Dim colEffort As Collection

        colIdFleet = New Collection
        colNameFleet = New Collection
        colComTax = New Collection
        colFuel = New Collection
        colIce = New Collection
        colOtherDC = New Collection
        colPart = New Collection
        colNHDMax = New Collection
        colNFDMax = New Collection
        colCompCosts = New Collection
        colMaintCosts = New Collection
        colVarEff = New Collection
        colCrewSize = New Collection
        colK = New Collection
        colPrice = New Collection
        colCatch2 = New Collection
        colPrice2 = New Collection
        colEffort = New Collection

        ' Fleet ids are generated the same way as stock ids; positions 0 to 14 follow the
        ' fleet-row field order of the writers.
        For intRow = 1 To CInt(colInputData(N_FLEETS))
            colIdFleet.Add(intRow.ToString, intRow.ToString)
            strValues = CStr(colInputData(ROW_FLEET & intRow.ToString))
            arrValues = strValues.Split(ControlChars.Tab)
            colNameFleet.Add(arrValues(0), intRow.ToString)
            colComTax.Add(CDbl(arrValues(1)), intRow.ToString)
            colFuel.Add(CDbl(arrValues(2)), intRow.ToString)
            colIce.Add(CDbl(arrValues(3)), intRow.ToString)
            colOtherDC.Add(CDbl(arrValues(4)), intRow.ToString)
            colPart.Add(CDbl(arrValues(5)), intRow.ToString)
            colNHDMax.Add(CDbl(arrValues(6)), intRow.ToString)
            colNFDMax.Add(CDbl(arrValues(7)), intRow.ToString)
            colCompCosts.Add(CDbl(arrValues(8)), intRow.ToString)
            colMaintCosts.Add(CDbl(arrValues(9)), intRow.ToString)
            colVarEff.Add(CDbl(arrValues(10)), intRow.ToString)
            colCrewSize.Add(CDbl(arrValues(11)), intRow.ToString)
            colK.Add(CDbl(arrValues(12)), intRow.ToString)
            colCatch2.Add(CDbl(arrValues(13)), intRow.ToString)
            colPrice2.Add(CDbl(arrValues(14)), intRow.ToString)
        Next

        ' Price lines are optional: a missing or empty line leaves the fleet without prices, while
        ' a non-empty line must hold N_STOCKS values. Prices are keyed "stock-fleet", so the line
        ' "3.5<tab>4" for fleet 1 stores 3.5 under "1-1" and 4 under "2-1".
        For intRow = 1 To CInt(colInputData(N_FLEETS))
            If colInputData.Contains(STOCK_FLEET & intRow.ToString) Then
                strValues = CStr(colInputData(STOCK_FLEET & intRow.ToString))
                If strValues.Equals("") Then Continue For
                arrValues = strValues.Split(ControlChars.Tab)
                For intColumn = 1 To CInt(colInputData(N_STOCKS))
                    colPrice.Add(CDbl(arrValues(intColumn - 1)), intColumn.ToString & "-" & intRow.ToString)
                Next
            End If
        Next

        ' Every fleet gets an effort grid, zero-filled where FLEET_EFFORT rows are missing;
        ' intColumn counts grid rows in this loop.
        For intRow = 1 To CInt(colInputData(N_FLEETS))
            Dim matEffort As Double(,)
            Dim i_Index As Integer
            matEffort = New Double(CInt(colInputData(N_ROW) - 1), CInt(colInputData(N_COL) - 1)) {}
            For intColumn = 1 To CInt(colInputData(N_ROW))
                If colInputData.Contains(FLEET_EFFORT & intRow.ToString & "-" & intColumn.ToString) Then
                    strValues = CStr(colInputData(FLEET_EFFORT & intRow.ToString & "-" & intColumn.ToString))
                    arrValues = strValues.Split(ControlChars.Tab)
                    For i_Index = 0 To arrValues.Length - 1
                        matEffort(intColumn - 1, i_Index) = CDbl(arrValues(i_Index))
                    Next
                End If
            Next
            colEffort.Add(matEffort, intRow.ToString)
        Next

        ' The arguments follow fNew's parameter order, which differs from the file's field order:
        ' price and omega come before K, Catch2 and Price2.
        oEcoParameters.fNew(colIdFleet, colNameFleet, _
                            colComTax, colFuel, colIce, colOtherDC, colPart, _
                            colNHDMax, colNFDMax, colCompCosts, colMaintCosts, colVarEff, colCrewSize, _
                            colPrice, _
                            CDbl(colInputData(OMEGA_TRADITION)), _
                            colK, colCatch2, colPrice2, _
                            colEffort)
        colIdFleet = Nothing
        colNameFleet = Nothing
        colComTax = Nothing
        colFuel = Nothing
        colIce = Nothing
        colOtherDC = Nothing
        colPart = Nothing
        colNHDMax = Nothing
        colNFDMax = Nothing
        colCompCosts = Nothing
        colMaintCosts = Nothing
        colVarEff = Nothing
        colCrewSize = Nothing
        colPrice = Nothing
        colK = Nothing
        colCatch2 = Nothing
        colPrice2 = Nothing
        colEffort = Nothing

        'DATA INTER MATRIX
        Dim colValuesInter As Collection

        colValuesInter = New Collection
        ' Each regime line is found by the enum member's name and must exist, since there is no
        ' Contains check; the writers always write one, empty when there are no values.
        For Each intRow In System.Enum.GetValues(enuRegime.GetType)
            strValues = CStr(colInputData([Enum].GetName(enuRegime.GetType, intRow)))
            ' An empty line means no values for that regime, so nothing is added.
            If strValues.Equals("") Then Continue For
            arrValues = strValues.Split(ControlChars.Tab)
            For intColumn = 1 To CInt(colInputData(N_FLEETS))
                ' Values are converted with CByte, so each must lie between 0 and 255. Keys are
                ' the regime number, "-", then the fleet id taken from oEcoParameters, which is
                ' why the economic object is built first.
                colValuesInter.Add(CByte(arrValues(intColumn - 1)), intRow.ToString & "-" & oEcoParameters.fIdFleet(intColumn.ToString))
            Next
        Next
        ' Column type is passed before row type, the reverse of their order in the file.
        oInterMatrix.fNew(CInt(colInputData(INTER_COL)), CInt(colInputData(INTER_ROW)), colValuesInter)
        colValuesInter = Nothing

        'DATA RECREATIONAL AND AGGREGATED
        Dim colNameActivity As Collection
        Dim colIdActivity As Collection
        Dim colbetaConsumer As Collection
        Dim colgammaConsumer As Collection
        Dim collambdaConsumer As Collection
        Dim colUserMaxNumber As Collection
        Dim coly_t0 As Collection
        Dim colr_t0 As Collection
        Dim colpy_t0 As Collection
        Dim colIdProducer As Collection
        Dim colNameProducer As Collection
        Dim colc1rProducer As Collection
        Dim colc2rProducer As Collection
        Dim colc21rProducer As Collection
        Dim colc22rProducer As Collection
        Dim colc23rProducer As Collection
        Dim colNODProducer As Collection
        Dim colc4rProducer As Collection
        Dim colc5rProducer As Collection
        Dim colRecCapital As Collection
        Dim colMainActivity As Collection
        Dim colRevSecondActivities As Collection
        Dim colInterRecreation As Collection

        colNameActivity = New Collection
        colIdActivity = New Collection
        colbetaConsumer = New Collection
        colgammaConsumer = New Collection
        collambdaConsumer = New Collection
        colUserMaxNumber = New Collection
        coly_t0 = New Collection
        colr_t0 = New Collection
        colpy_t0 = New Collection
        colIdProducer = New Collection
        colNameProducer = New Collection
        colc1rProducer = New Collection
        colc2rProducer = New Collection
        colc21rProducer = New Collection
        colc22rProducer = New Collection
        colc23rProducer = New Collection
        colNODProducer = New Collection
        colc4rProducer = New Collection
        colc5rProducer = New Collection
        colRecCapital = New Collection
        colMainActivity = New Collection
        colRevSecondActivities = New Collection
        colInterRecreation = New Collection

        ' Activity ids are position numbers, like the stock ids; field 3 of the row is not read.
        For intRow = 1 To CInt(colInputData(N_ACTIVITIES))
            strValues = CStr(colInputData(ACTIVITIES & intRow.ToString))
            arrValues = strValues.Split(ControlChars.Tab)
            colIdActivity.Add(intRow.ToString, intRow.ToString)
            colNameActivity.Add(arrValues(0), intRow.ToString)
            colbetaConsumer.Add(CDbl(arrValues(1)), intRow.ToString)
            colgammaConsumer.Add(CDbl(arrValues(2)), intRow.ToString)
            ' Lambda is set to 1 for every activity whatever the file holds.
            collambdaConsumer.Add(1, intRow.ToString)
            colUserMaxNumber.Add(CDbl(arrValues(4)), intRow.ToString)
            coly_t0.Add(CDbl(arrValues(5)), intRow.ToString)
            colr_t0.Add(CDbl(arrValues(6)), intRow.ToString)
            colpy_t0.Add(CDbl(arrValues(7)), intRow.ToString)
        Next

        ' Producer ids are position numbers; positions 0 to 10 follow the producer-row field order
        ' of the writers.
        For intRow = 1 To CInt(colInputData(N_PRODUCERS))
            strValues = CStr(colInputData(PRODUCERS & intRow.ToString))
            arrValues = strValues.Split(ControlChars.Tab)
            colIdProducer.Add(intRow.ToString, intRow.ToString)
            colNameProducer.Add(arrValues(0), intRow.ToString)
            colc1rProducer.Add(CDbl(arrValues(1)), intRow.ToString)
            colc21rProducer.Add(CDbl(arrValues(2)), intRow.ToString)
            colc22rProducer.Add(CDbl(arrValues(3)), intRow.ToString)
            colc23rProducer.Add(CDbl(arrValues(4)), intRow.ToString)
            ' c2r is derived as the sum of the three parts already stored for this producer; with
            ' 1.0, 2.5 and 0.5 it becomes 4.0. It is not in the file and is rebuilt on every load.
            colc2rProducer.Add(colc21rProducer(intRow.ToString) + colc22rProducer(intRow.ToString) + colc23rProducer(intRow.ToString), intRow.ToString)
            colNODProducer.Add(CDbl(arrValues(5)), intRow.ToString)
            colc4rProducer.Add(CDbl(arrValues(6)), intRow.ToString)
            colc5rProducer.Add(CDbl(arrValues(7)), intRow.ToString)
            colRecCapital.Add(CDbl(arrValues(8)), intRow.ToString)
            ' MainActivity is kept as text, unlike the numeric fields around it.
            colMainActivity.Add(arrValues(9), intRow.ToString)
            colRevSecondActivities.Add(CDbl(arrValues(10)), intRow.ToString)
        Next

        ' Every activity's INTER_RECRE line must exist and hold one value per producer; values go
        ' through CByte and are keyed "activity-producer", e.g. "1-2".
        For intRow = 1 To CInt(colInputData(N_ACTIVITIES))
            strValues = CStr(colInputData(INTER_RECRE & intRow.ToString))
            arrValues = strValues.Split(ControlChars.Tab)
            For intColumn = 1 To CInt(colInputData(N_PRODUCERS))
                colInterRecreation.Add(CByte(arrValues(intColumn - 1)), intRow.ToString & "-" & intColumn.ToString)
            Next
        Next

        ' The derived colc2rProducer is passed along with its three parts.
        oRecreParameters.fNew(colIdActivity, colNameActivity, _
                              colbetaConsumer, colgammaConsumer, collambdaConsumer, _
                              colUserMaxNumber, coly_t0, colr_t0, colpy_t0, _
                              colIdProducer, colNameProducer, _
                              colc1rProducer, colc2rProducer, colc21rProducer, colc22rProducer, colc23rProducer, colNODProducer, colc4rProducer, colc5rProducer, _
                              colRecCapital, colMainActivity, colRevSecondActivities, _
                              colInterRecreation)
        colNameActivity = Nothing
        colIdActivity = Nothing
        colbetaConsumer = Nothing
        colgammaConsumer = Nothing
        collambdaConsumer = Nothing
        colUserMaxNumber = Nothing
        coly_t0 = Nothing
        colr_t0 = Nothing
        colpy_t0 = Nothing
        colNameProducer = Nothing
        colIdProducer = Nothing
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
        colInterRecreation = Nothing


        Dim colF0 As Collection
        Dim colInterStockFleet As Collection

        colF0 = New Collection
        colInterStockFleet = New Collection

        ' For each stock the interaction line and the F0 line are both optional, and each is
        ' skipped when missing or empty. Keys pair the stock id from oBioParameters with the fleet
        ' id from oEcoParameters, so both objects must already be built.
        For intRow = 1 To CInt(colInputData(N_STOCKS))
            If colInputData.Contains(INTER_STOCK_FLEET & intRow.ToString) Then
                strValues = CStr(colInputData(INTER_STOCK_FLEET & intRow.ToString))
                ' Jumping to NewStock rather than continuing the loop keeps the F0 line of a stock
                ' whose interaction line is empty.
                If strValues.Equals("") Then GoTo NewStock
                arrValues = strValues.Split(ControlChars.Tab)
                For intColumn = 1 To CInt(colInputData(N_FLEETS))
                    ' Interaction values are converted with CShort and F0 values below with CDbl;
                    ' each non-empty line must hold N_FLEETS values.
                    colInterStockFleet.Add(CShort(arrValues(intColumn - 1)), oBioParameters.fIdStock(intRow.ToString) & "-" & oEcoParameters.fIdFleet(intColumn.ToString))
                Next
            End If
NewStock:
            If colInputData.Contains(FISHING_MORTALITY & intRow.ToString) Then
                strValues = CStr(colInputData(FISHING_MORTALITY & intRow.ToString))
                If strValues.Equals("") Then Continue For
                arrValues = strValues.Split(ControlChars.Tab)
                For intColumn = 1 To CInt(colInputData(N_FLEETS))
                    colF0.Add(CDbl(arrValues(intColumn - 1)), oBioParameters.fIdStock(intRow.ToString) & "-" & oEcoParameters.fIdFleet(intColumn.ToString))
                Next
            End If
        Next

        ' The F0 and stock-fleet interaction collections are handed over together; either may be
        ' empty.
        oBioEcoParameters.fNew(colF0, colInterStockFleet)
        ' fCalculateq0 runs after fNew so it can read F0 back from the object, together with the
        ' effort grids, both id lists and the grid size.
        oBioEcoParameters.fCalculateq0(oBioEcoParameters.fF0, oEcoParameters.fEffort, oBioParameters.fIdStock, oEcoParameters.fIdFleet, _
                                       oMPAGrid.fnRow, oMPAGrid.fnCol)
        colF0 = Nothing
        colInterStockFleet = Nothing

        'DATA GENERAL
        oGeneralParameters.fNew(CInt(colInputData(SIMULATION_HORIZON)), CInt(colInputData(STOCASTICITY)), CDbl(colInputData(OPPC)), CDbl(colInputData(DISC)), CStr(colInputData(EFFORT_UNITS)))

' Target of the jump taken for an unknown MPA type; the normal path also falls through to here,
' and the method ends.
NewFile:

    End Sub

    ''' <summary>
    ''' Has an empty body; there is nothing for it to release, since the class holds no state.
    ''' </summary>
    Friend Sub fClose()

    End Sub

End Class

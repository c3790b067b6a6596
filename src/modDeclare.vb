''' <summary>
''' Keys of the input file, names of the output series and the enumerations shared by the model,
''' the data handler and the forms.
''' </summary>
Public Module modDeclare

#Region "Input file keys"
    ' A key is one of these prefixes plus a 1-based row or id, so none may hold "=", and no key
    ' made from them may equal another without regard to case.
    Public Const TYPE_MPA As String = "TYPE_MPA"
    Public Const AREA_SIZE As String = "AREA_SIZE"
    Public Const N_ROW As String = "N_ROW"
    Public Const N_COL As String = "N_COL"
    ''' <summary>
    ''' Keys are this prefix plus the 1-based grid row, so the first row of the MPA grid is stored
    ''' under MPA_VALUES_ROW1.
    ''' </summary>
    Public Const VALUES As String = "MPA_VALUES_ROW"
    Public Const MPA_QUALITY As String = "MPA_QUALITY_ROW"
    Public Const MPA_DEPTH As String = "MPA_DEPTH_ROW"
    Public Const CELL_COLOR As String = "CELL_COLOR_REGIME"
    Public Const CELL_COLOR_HABITAT As String = "CELL_COLOR_HABITAT"
    Public Const CELL_COLOR_DEPTH As String = "CELL_COLOR_DEPTH"
    Public Const N_STOCKS As String = "N_STOCKS"
    Public Const ROW_STOCK As String = "STOCK"
    Public Const N_FLEETS As String = "N_FLEETS"
    Public Const ROW_FLEET As String = "FLEET"
    Public Const OMEGA_TRADITION As String = "OMEGA_TRADITION"
    ''' <summary>
    ''' There is one key per fleet, made of this prefix and the fleet's number; in a model with no
    ''' stocks it is still written, with an empty value.
    ''' </summary>
    Public Const STOCK_FLEET As String = "PRICE_FLEET"
    Public Const FLEET_EFFORT As String = "EFFORT_FLEET"
    Public Const N_ACTIVITIES As String = "N_ACTIVITIES"
    Public Const ACTIVITIES As String = "ACTIVITY"
    Public Const N_PRODUCERS As String = "N_PRODUCERS"
    Public Const PRODUCERS As String = "PRODUCER"
    Public Const INTER_ROW As String = "INTER_ROW_TYPE"
    Public Const INTER_COL As String = "INTER_COLUMN_TYPE"
    Public Const INTER_STOCK_FLEET As String = "INTER_STOCK_FLEET"
    Public Const INTER_RECRE As String = "INTER_ACTIVITY_PRODUCER"
    Public Const FISHING_MORTALITY As String = "FISHING_MORTALITY_STOCK"
    Public Const SIMULATION_HORIZON As String = "SIMULATION_HORIZON"
    Public Const STOCASTICITY As String = "STOCASTICITY"
    Public Const OPPC As String = "OPPORTUNITY_COST"
    Public Const DISC As String = "DISCOUNT_RATE"
    Public Const EFFORT_UNITS As String = "EFFORT_UNITS"
#End Region

#Region "Series names"
    ' STOCK_B0, STOCK_R0 and STOCK_W0 are also input file prefixes, and stand between spaces in
    ' "name B0 units": they hold no space.
    Public Const STOCK_B0 As String = "B"
    Public Const STOCK_R0 As String = "R"
    Public Const STOCK_S As String = "S"
    Public Const STOCK_W0 As String = "W"
    ''' <summary>
    ''' Units follow a stock's name and its series letter in the initial-conditions list, so Hake's
    ''' biomass entry reads "Hake B (t)".
    ''' </summary>
    Public Const B_UNITS As String = "(t)"
    Public Const R_UNITS As String = "(number)"
    Public Const W_UNITS As String = "(kg)"
    Public Const EFFORT As String = "Effort"
    Public Const Co As String = "Cost"
    Public Const Y As String = "Revenue"
    Public Const Pro As String = "Profit"
    Public Const Pro_DISC As String = "Discounted profit"
    Public Const F As String = "F"
    Public Const H As String = "H"
    Public Const C As String = "Catch"
    Public Const Y1 As String = "Yield"
#End Region

#Region "Series keys and other names"
    Public Const KEY_VAR As String = "var"
    Public Const KEY_STOCK_NAME As String = "stockName"
    Public Const KEY_STOCK_ID As String = "stockId"
    Public Const KEY_FLEET_NAME As String = "fleetName"
    Public Const KEY_FLEET_ID As String = "fleetId"
    Public Const KEY_AREA As String = "area"
    ''' <summary>
    ''' This is the area choice for the whole grid, offered beside the regimeValues names such as
    ''' OPEN_ACCESS; a series label ends with the area in brackets, as in "B for Hake (TOTAL)".
    ''' </summary>
    Public Const AREA_TOTAL As String = "TOTAL"
    ''' <summary>
    ''' It uses the Filter format of the Windows Forms file dialogs, pairs of description and
    ''' pattern split by "|", so the dialogs offer text files first and every file second.
    ''' </summary>
    Public Const FILE_TYPES As String = "Input files (*.txt)|*.txt|All files (*.*)|*.*"
    Public Const PDF_FILE As String = "BEAMPAHelp.pdf"
    ''' <summary>
    ''' Five counts a cell and its 4 side neighbours, over which fRedistribution spreads values;
    ''' nine counts a cell and its 8 neighbours, as in fRedistributionNineTypeCells.
    ''' </summary>
    Public Const ALG_FIVE_TYPE_CELLS As Integer = 5
    Public Const ALG_NINE_TYPE_CELLS As Integer = 9
#End Region

#Region "Enumerations"
    ''' <summary>
    ''' These are the only values the regime grid accepts; typing any other brings "The correct cell
    ''' values are: -1, 0, 1, 2" and restores the cell.
    ''' </summary>
    Public Enum regimeValues
        LAND = -1
        NO_TAKE_ZONE = 0
        PARTIAL_TAKE_ZONE = 1
        OPEN_ACCESS = 2
    End Enum

    Public Enum habitatValues
        LOW = 0
        AVERAGE = 1
        HIGH = 2
    End Enum

    ''' <summary>
    ''' Level n is 10 × (n − 1), so a typed depth of 30 is LEVEL_4 and 90 is LEVEL_10.
    ''' </summary>
    Public Enum depthValues
        LEVEL_1 = 0
        LEVEL_2 = 10
        LEVEL_3 = 20
        LEVEL_4 = 30
        LEVEL_5 = 40
        LEVEL_6 = 50
        LEVEL_7 = 60
        LEVEL_8 = 70
        LEVEL_9 = 80
        LEVEL_10 = 90
    End Enum

    ''' <summary>
    ''' The MPA map type list shows these in this order, REGIME, HABITAT and DEPTH, and starts on
    ''' REGIME.
    ''' </summary>
    Public Enum typeMPA
        REGIME = 0
        HABITAT = 1
        DEPTH = 2
    End Enum

    Public Enum entities
        FLEETS = 0
        STOCK = 1
    End Enum

    ''' <summary>
    ''' The output data list is selected by value as a Short, as in
    ''' CShort(outputData.COMMERCIAL_FISHING), and it starts on BIOLOGICAL.
    ''' </summary>
    Public Enum outputData
        BIOLOGICAL = 0
        BIOECONOMIC = 1
        COMMERCIAL_FISHING = 2
        RECREATION = 3
    End Enum

    Public Enum defaultEnum
        NONE = 0
    End Enum
#End Region

End Module

' Fills class-level table definitions for a set of temporary tables: matrix tables keyed by a
' 10-character code with up to thirty numeric columns, per-code amount tables, a single-booking
' buffer, VAT summary tables and an evaluation table. Each method resizes one definition's Fields
' array, sets the table name, and then writes each column's name, ADO data type and, for character
' columns, a length. Each method ends by setting SetDefault to False. Most methods take the table
' name from the caller, so one layout can be given any table name, but BookingTempSingle always
' uses a fixed name. Every method swallows exceptions, so a failure part-way leaves a partly
' filled definition and the caller gets no signal.
Option Strict Off
Option Explicit On

Imports melraNo.innGlobal
Imports melraNo.ctFCT
Imports melraNo.ctSEG
Imports melraNo.ctTools
Imports melraNo.FTP
Imports melraNo.ctH1
Imports melraNo.ctSCA
Imports melraNo.ctBU

Partial Public Class ctGL

	''' <summary>
	''' Describes a table with a 10-character CCShares key followed by thirty Double columns,
	''' ULAmount1 to ULAmount30. The layout is identical to CreateMLGMatrixUL1; the two differ only
	''' in which class-level definition they fill.
	''' </summary>
	Private Sub CreateMLGMatrixUL(ByVal sNewTable As String)
		
		Try
			
			'quasi wie CreateMLGMatrix
			
			ReDim MLGMatrixUL.Fields(30)
			' The name comes straight from the caller; nothing here checks it for empty or
			' duplicate values.
			MLGMatrixUL.Name = sNewTable
			
			MLGMatrixUL.Fields(0).Name = "CCShares"
			MLGMatrixUL.Fields(0).Type = adWChar
			MLGMatrixUL.Fields(0).Len = 10
			MLGMatrixUL.Fields(1).Name = "ULAmount1"
			' Type 5 is ADO's adDouble, so each ULAmount column is a double-precision number. Only
			' character columns receive a Len in this class.
			MLGMatrixUL.Fields(1).Type = 5
			MLGMatrixUL.Fields(2).Name = "ULAmount2"
			MLGMatrixUL.Fields(2).Type = 5
			MLGMatrixUL.Fields(3).Name = "ULAmount3"
			MLGMatrixUL.Fields(3).Type = 5
			MLGMatrixUL.Fields(4).Name = "ULAmount4"
			MLGMatrixUL.Fields(4).Type = 5
			MLGMatrixUL.Fields(5).Name = "ULAmount5"
			MLGMatrixUL.Fields(5).Type = 5
			MLGMatrixUL.Fields(6).Name = "ULAmount6"
			MLGMatrixUL.Fields(6).Type = 5
			MLGMatrixUL.Fields(7).Name = "ULAmount7"
			MLGMatrixUL.Fields(7).Type = 5
			MLGMatrixUL.Fields(8).Name = "ULAmount8"
			MLGMatrixUL.Fields(8).Type = 5
			MLGMatrixUL.Fields(9).Name = "ULAmount9"
			MLGMatrixUL.Fields(9).Type = 5
			MLGMatrixUL.Fields(10).Name = "ULAmount10"
			MLGMatrixUL.Fields(10).Type = 5
			MLGMatrixUL.Fields(11).Name = "ULAmount11"
			MLGMatrixUL.Fields(11).Type = 5
			MLGMatrixUL.Fields(12).Name = "ULAmount12"
			MLGMatrixUL.Fields(12).Type = 5
			MLGMatrixUL.Fields(13).Name = "ULAmount13"
			MLGMatrixUL.Fields(13).Type = 5
			MLGMatrixUL.Fields(14).Name = "ULAmount14"
			MLGMatrixUL.Fields(14).Type = 5
			MLGMatrixUL.Fields(15).Name = "ULAmount15"
			MLGMatrixUL.Fields(15).Type = 5
			MLGMatrixUL.Fields(16).Name = "ULAmount16"
			MLGMatrixUL.Fields(16).Type = 5
			MLGMatrixUL.Fields(17).Name = "ULAmount17"
			MLGMatrixUL.Fields(17).Type = 5
			MLGMatrixUL.Fields(18).Name = "ULAmount18"
			MLGMatrixUL.Fields(18).Type = 5
			MLGMatrixUL.Fields(19).Name = "ULAmount19"
			MLGMatrixUL.Fields(19).Type = 5
			MLGMatrixUL.Fields(20).Name = "ULAmount20"
			MLGMatrixUL.Fields(20).Type = 5
			MLGMatrixUL.Fields(21).Name = "ULAmount21"
			MLGMatrixUL.Fields(21).Type = 5
			MLGMatrixUL.Fields(22).Name = "ULAmount22"
			MLGMatrixUL.Fields(22).Type = 5
			MLGMatrixUL.Fields(23).Name = "ULAmount23"
			MLGMatrixUL.Fields(23).Type = 5
			MLGMatrixUL.Fields(24).Name = "ULAmount24"
			MLGMatrixUL.Fields(24).Type = 5
			MLGMatrixUL.Fields(25).Name = "ULAmount25"
			MLGMatrixUL.Fields(25).Type = 5
			MLGMatrixUL.Fields(26).Name = "ULAmount26"
			MLGMatrixUL.Fields(26).Type = 5
			MLGMatrixUL.Fields(27).Name = "ULAmount27"
			MLGMatrixUL.Fields(27).Type = 5
			MLGMatrixUL.Fields(28).Name = "ULAmount28"
			MLGMatrixUL.Fields(28).Type = 5
			MLGMatrixUL.Fields(29).Name = "ULAmount29"
			MLGMatrixUL.Fields(29).Type = 5
			MLGMatrixUL.Fields(30).Name = "ULAmount30"
			MLGMatrixUL.Fields(30).Type = 5
			' This is assigned last, after every column is in place; each definition in this class
			' ends with the same assignment.
			MLGMatrixUL.SetDefault = False
			
		Catch ex As Exception
		End Try
		
	End Sub
	''' <summary>
	''' Builds the same 31-column layout as CreateMLGMatrixUL, but into MLGMatrixUL1, so two tables
	''' of this shape can be described at once under different names.
	''' </summary>
	Private Sub CreateMLGMatrixUL1(ByVal sNewTable As String)
		
		Try
			
			' Slot 0 holds CCShares and slots 1 to 30 hold the amounts, so column number n maps
			' directly to Fields(n); for example, ULAmount30 sits at Fields(30).
			ReDim MLGMatrixUL1.Fields(30)
			MLGMatrixUL1.Name = sNewTable
			
			MLGMatrixUL1.Fields(0).Name = "CCShares"
			MLGMatrixUL1.Fields(0).Type = adWChar
			MLGMatrixUL1.Fields(0).Len = 10
			MLGMatrixUL1.Fields(1).Name = "ULAmount1"
			MLGMatrixUL1.Fields(1).Type = 5
			MLGMatrixUL1.Fields(2).Name = "ULAmount2"
			MLGMatrixUL1.Fields(2).Type = 5
			MLGMatrixUL1.Fields(3).Name = "ULAmount3"
			MLGMatrixUL1.Fields(3).Type = 5
			MLGMatrixUL1.Fields(4).Name = "ULAmount4"
			MLGMatrixUL1.Fields(4).Type = 5
			MLGMatrixUL1.Fields(5).Name = "ULAmount5"
			MLGMatrixUL1.Fields(5).Type = 5
			MLGMatrixUL1.Fields(6).Name = "ULAmount6"
			MLGMatrixUL1.Fields(6).Type = 5
			MLGMatrixUL1.Fields(7).Name = "ULAmount7"
			MLGMatrixUL1.Fields(7).Type = 5
			MLGMatrixUL1.Fields(8).Name = "ULAmount8"
			MLGMatrixUL1.Fields(8).Type = 5
			MLGMatrixUL1.Fields(9).Name = "ULAmount9"
			MLGMatrixUL1.Fields(9).Type = 5
			MLGMatrixUL1.Fields(10).Name = "ULAmount10"
			MLGMatrixUL1.Fields(10).Type = 5
			MLGMatrixUL1.Fields(11).Name = "ULAmount11"
			MLGMatrixUL1.Fields(11).Type = 5
			MLGMatrixUL1.Fields(12).Name = "ULAmount12"
			MLGMatrixUL1.Fields(12).Type = 5
			MLGMatrixUL1.Fields(13).Name = "ULAmount13"
			MLGMatrixUL1.Fields(13).Type = 5
			MLGMatrixUL1.Fields(14).Name = "ULAmount14"
			MLGMatrixUL1.Fields(14).Type = 5
			MLGMatrixUL1.Fields(15).Name = "ULAmount15"
			MLGMatrixUL1.Fields(15).Type = 5
			MLGMatrixUL1.Fields(16).Name = "ULAmount16"
			MLGMatrixUL1.Fields(16).Type = 5
			MLGMatrixUL1.Fields(17).Name = "ULAmount17"
			MLGMatrixUL1.Fields(17).Type = 5
			MLGMatrixUL1.Fields(18).Name = "ULAmount18"
			MLGMatrixUL1.Fields(18).Type = 5
			MLGMatrixUL1.Fields(19).Name = "ULAmount19"
			MLGMatrixUL1.Fields(19).Type = 5
			MLGMatrixUL1.Fields(20).Name = "ULAmount20"
			MLGMatrixUL1.Fields(20).Type = 5
			MLGMatrixUL1.Fields(21).Name = "ULAmount21"
			MLGMatrixUL1.Fields(21).Type = 5
			MLGMatrixUL1.Fields(22).Name = "ULAmount22"
			MLGMatrixUL1.Fields(22).Type = 5
			MLGMatrixUL1.Fields(23).Name = "ULAmount23"
			MLGMatrixUL1.Fields(23).Type = 5
			MLGMatrixUL1.Fields(24).Name = "ULAmount24"
			MLGMatrixUL1.Fields(24).Type = 5
			MLGMatrixUL1.Fields(25).Name = "ULAmount25"
			MLGMatrixUL1.Fields(25).Type = 5
			MLGMatrixUL1.Fields(26).Name = "ULAmount26"
			MLGMatrixUL1.Fields(26).Type = 5
			MLGMatrixUL1.Fields(27).Name = "ULAmount27"
			MLGMatrixUL1.Fields(27).Type = 5
			MLGMatrixUL1.Fields(28).Name = "ULAmount28"
			MLGMatrixUL1.Fields(28).Type = 5
			MLGMatrixUL1.Fields(29).Name = "ULAmount29"
			MLGMatrixUL1.Fields(29).Type = 5
			MLGMatrixUL1.Fields(30).Name = "ULAmount30"
			MLGMatrixUL1.Fields(30).Type = 5
			MLGMatrixUL1.SetDefault = False
		Catch ex As Exception
		End Try
		
	End Sub
	''' <summary>
	''' Describes a percentage matrix keyed by a 10-character CCCode. Its thirty PercentAmount
	''' columns are held as Double values, not as the 50-character text used in CreateMLGMatrix.
	''' </summary>
	Private Sub CreateMLGMatrix1(ByVal sNewTable As String)
		
			Try
				
				' This gives 31 slots, as in the UL layouts, and the index equals the number in
				' the column name: for example, Fields(17) is PercentAmount17.
				ReDim MLGMatrix1.Fields(30)
				MLGMatrix1.Name = sNewTable
				
				MLGMatrix1.Fields(0).Name = "CCCode"
				MLGMatrix1.Fields(0).Type = adWChar
				MLGMatrix1.Fields(0).Len = 10
				MLGMatrix1.Fields(1).Name = "PercentAmount1"
				MLGMatrix1.Fields(1).Type = 5
				MLGMatrix1.Fields(2).Name = "PercentAmount2"
				MLGMatrix1.Fields(2).Type = 5
				MLGMatrix1.Fields(3).Name = "PercentAmount3"
				MLGMatrix1.Fields(3).Type = 5
				MLGMatrix1.Fields(4).Name = "PercentAmount4"
				MLGMatrix1.Fields(4).Type = 5
				MLGMatrix1.Fields(5).Name = "PercentAmount5"
				MLGMatrix1.Fields(5).Type = 5
				MLGMatrix1.Fields(6).Name = "PercentAmount6"
				MLGMatrix1.Fields(6).Type = 5
				MLGMatrix1.Fields(7).Name = "PercentAmount7"
				MLGMatrix1.Fields(7).Type = 5
				MLGMatrix1.Fields(8).Name = "PercentAmount8"
				MLGMatrix1.Fields(8).Type = 5
				MLGMatrix1.Fields(9).Name = "PercentAmount9"
				MLGMatrix1.Fields(9).Type = 5
				MLGMatrix1.Fields(10).Name = "PercentAmount10"
				MLGMatrix1.Fields(10).Type = 5
				MLGMatrix1.Fields(11).Name = "PercentAmount11"
				MLGMatrix1.Fields(11).Type = 5
				MLGMatrix1.Fields(12).Name = "PercentAmount12"
				MLGMatrix1.Fields(12).Type = 5
				MLGMatrix1.Fields(13).Name = "PercentAmount13"
				MLGMatrix1.Fields(13).Type = 5
				MLGMatrix1.Fields(14).Name = "PercentAmount14"
				MLGMatrix1.Fields(14).Type = 5
				MLGMatrix1.Fields(15).Name = "PercentAmount15"
				MLGMatrix1.Fields(15).Type = 5
				MLGMatrix1.Fields(16).Name = "PercentAmount16"
				MLGMatrix1.Fields(16).Type = 5
				MLGMatrix1.Fields(17).Name = "PercentAmount17"
				MLGMatrix1.Fields(17).Type = 5
				MLGMatrix1.Fields(18).Name = "PercentAmount18"
				MLGMatrix1.Fields(18).Type = 5
				MLGMatrix1.Fields(19).Name = "PercentAmount19"
				MLGMatrix1.Fields(19).Type = 5
				MLGMatrix1.Fields(20).Name = "PercentAmount20"
				MLGMatrix1.Fields(20).Type = 5
				MLGMatrix1.Fields(21).Name = "PercentAmount21"
				MLGMatrix1.Fields(21).Type = 5
				MLGMatrix1.Fields(22).Name = "PercentAmount22"
				MLGMatrix1.Fields(22).Type = 5
				MLGMatrix1.Fields(23).Name = "PercentAmount23"
				MLGMatrix1.Fields(23).Type = 5
				MLGMatrix1.Fields(24).Name = "PercentAmount24"
				MLGMatrix1.Fields(24).Type = 5
				MLGMatrix1.Fields(25).Name = "PercentAmount25"
				MLGMatrix1.Fields(25).Type = 5
				MLGMatrix1.Fields(26).Name = "PercentAmount26"
				MLGMatrix1.Fields(26).Type = 5
				MLGMatrix1.Fields(27).Name = "PercentAmount27"
				MLGMatrix1.Fields(27).Type = 5
				MLGMatrix1.Fields(28).Name = "PercentAmount28"
				MLGMatrix1.Fields(28).Type = 5
				MLGMatrix1.Fields(29).Name = "PercentAmount29"
				MLGMatrix1.Fields(29).Type = 5
				MLGMatrix1.Fields(30).Name = "PercentAmount30"
				MLGMatrix1.Fields(30).Type = 5
				
				MLGMatrix1.SetDefault = False
				
			Catch ex As Exception
			End Try
			
		End Sub
		
	''' <summary>
	''' Extends the MLGMatrix1 layout with two trailing columns. The result holds the code, thirty
	''' Double percentage columns, a numeric CCAmount and a 50-character CCDesc.
	''' </summary>
	Private Sub CreateMLGMatrix2(ByVal sNewTable As String)
		
		Try
			
			' An upper bound of 32 gives 33 slots: the key at 0, the percentages at 1 to 30,
			' CCAmount at 31 and CCDesc at 32. Adding a column means raising this bound first;
			' otherwise the assignment throws an index error that the Catch below absorbs without
			' notice.
			ReDim MLGMatrix2.Fields(32)
			MLGMatrix2.Name = sNewTable
			
			MLGMatrix2.Fields(0).Name = "CCCode"
			MLGMatrix2.Fields(0).Type = adWChar
			MLGMatrix2.Fields(0).Len = 10
			MLGMatrix2.Fields(1).Name = "PercentAmount1"
			MLGMatrix2.Fields(1).Type = 5
			MLGMatrix2.Fields(2).Name = "PercentAmount2"
			MLGMatrix2.Fields(2).Type = 5
			MLGMatrix2.Fields(3).Name = "PercentAmount3"
			MLGMatrix2.Fields(3).Type = 5
			MLGMatrix2.Fields(4).Name = "PercentAmount4"
			MLGMatrix2.Fields(4).Type = 5
			MLGMatrix2.Fields(5).Name = "PercentAmount5"
			MLGMatrix2.Fields(5).Type = 5
			MLGMatrix2.Fields(6).Name = "PercentAmount6"
			MLGMatrix2.Fields(6).Type = 5
			MLGMatrix2.Fields(7).Name = "PercentAmount7"
			MLGMatrix2.Fields(7).Type = 5
			MLGMatrix2.Fields(8).Name = "PercentAmount8"
			MLGMatrix2.Fields(8).Type = 5
			MLGMatrix2.Fields(9).Name = "PercentAmount9"
			MLGMatrix2.Fields(9).Type = 5
			MLGMatrix2.Fields(10).Name = "PercentAmount10"
			MLGMatrix2.Fields(10).Type = 5
			MLGMatrix2.Fields(11).Name = "PercentAmount11"
			MLGMatrix2.Fields(11).Type = 5
			MLGMatrix2.Fields(12).Name = "PercentAmount12"
			MLGMatrix2.Fields(12).Type = 5
			MLGMatrix2.Fields(13).Name = "PercentAmount13"
			MLGMatrix2.Fields(13).Type = 5
			MLGMatrix2.Fields(14).Name = "PercentAmount14"
			MLGMatrix2.Fields(14).Type = 5
			MLGMatrix2.Fields(15).Name = "PercentAmount15"
			MLGMatrix2.Fields(15).Type = 5
			MLGMatrix2.Fields(16).Name = "PercentAmount16"
			MLGMatrix2.Fields(16).Type = 5
			MLGMatrix2.Fields(17).Name = "PercentAmount17"
			MLGMatrix2.Fields(17).Type = 5
			MLGMatrix2.Fields(18).Name = "PercentAmount18"
			MLGMatrix2.Fields(18).Type = 5
			MLGMatrix2.Fields(19).Name = "PercentAmount19"
			MLGMatrix2.Fields(19).Type = 5
			MLGMatrix2.Fields(20).Name = "PercentAmount20"
			MLGMatrix2.Fields(20).Type = 5
			MLGMatrix2.Fields(21).Name = "PercentAmount21"
			MLGMatrix2.Fields(21).Type = 5
			MLGMatrix2.Fields(22).Name = "PercentAmount22"
			MLGMatrix2.Fields(22).Type = 5
			MLGMatrix2.Fields(23).Name = "PercentAmount23"
			MLGMatrix2.Fields(23).Type = 5
			MLGMatrix2.Fields(24).Name = "PercentAmount24"
			MLGMatrix2.Fields(24).Type = 5
			MLGMatrix2.Fields(25).Name = "PercentAmount25"
			MLGMatrix2.Fields(25).Type = 5
			MLGMatrix2.Fields(26).Name = "PercentAmount26"
			MLGMatrix2.Fields(26).Type = 5
			MLGMatrix2.Fields(27).Name = "PercentAmount27"
			MLGMatrix2.Fields(27).Type = 5
			MLGMatrix2.Fields(28).Name = "PercentAmount28"
			MLGMatrix2.Fields(28).Type = 5
			MLGMatrix2.Fields(29).Name = "PercentAmount29"
			MLGMatrix2.Fields(29).Type = 5
			MLGMatrix2.Fields(30).Name = "PercentAmount30"
			MLGMatrix2.Fields(30).Type = 5
			
			' These columns come after the percentage block, so indices 1 to 30 match MLGMatrix1
			' exactly.
			MLGMatrix2.Fields(31).Name = "CCAmount"
			MLGMatrix2.Fields(31).Type = 5
			' Only the character columns in this layout get a Len; CCDesc allows 50 characters,
			' against 10 for the key.
			MLGMatrix2.Fields(32).Name = "CCDesc"
			MLGMatrix2.Fields(32).Type = adWChar
			MLGMatrix2.Fields(32).Len = 50
			
			MLGMatrix2.SetDefault = False
			
		Catch ex As Exception
		End Try
		
	End Sub
	
	''' <summary>
	''' Describes a smaller matrix with a 10-character CCCode and twelve PercentAmount columns, all
	''' held as 50-character text rather than numbers.
	''' </summary>
	Private Sub CreateMLGMatrix(ByVal sNewTable As String)
		
		Try
			
			' An upper bound of 12 yields 13 slots: the key plus PercentAmount1 to
			' PercentAmount12. A thirteenth amount column would need this bound raised to 13.
			ReDim MLGMatrix.Fields(12)
			MLGMatrix.Name = sNewTable
			
			MLGMatrix.Fields(0).Name = "CCCode"
			MLGMatrix.Fields(0).Type = adWChar
			MLGMatrix.Fields(0).Len = 10
			MLGMatrix.Fields(1).Name = "PercentAmount1"
			' Unlike MLGMatrix1 and MLGMatrix2, these columns are character fields. Values written
			' to them are stored as text of at most 50 characters and must be converted before any
			' arithmetic.
			MLGMatrix.Fields(1).Type = adWChar
			MLGMatrix.Fields(1).Len = 50
			MLGMatrix.Fields(2).Name = "PercentAmount2"
			MLGMatrix.Fields(2).Type = adWChar
			MLGMatrix.Fields(2).Len = 50
			MLGMatrix.Fields(3).Name = "PercentAmount3"
			MLGMatrix.Fields(3).Type = adWChar
			MLGMatrix.Fields(3).Len = 50
			MLGMatrix.Fields(4).Name = "PercentAmount4"
			MLGMatrix.Fields(4).Type = adWChar
			MLGMatrix.Fields(4).Len = 50
			MLGMatrix.Fields(5).Name = "PercentAmount5"
			MLGMatrix.Fields(5).Type = adWChar
			MLGMatrix.Fields(5).Len = 50
			MLGMatrix.Fields(6).Name = "PercentAmount6"
			MLGMatrix.Fields(6).Type = adWChar
			MLGMatrix.Fields(6).Len = 50
			MLGMatrix.Fields(7).Name = "PercentAmount7"
			MLGMatrix.Fields(7).Type = adWChar
			MLGMatrix.Fields(7).Len = 50
			MLGMatrix.Fields(8).Name = "PercentAmount8"
			MLGMatrix.Fields(8).Type = adWChar
			MLGMatrix.Fields(8).Len = 50
			MLGMatrix.Fields(9).Name = "PercentAmount9"
			MLGMatrix.Fields(9).Type = adWChar
			MLGMatrix.Fields(9).Len = 50
			MLGMatrix.Fields(10).Name = "PercentAmount10"
			MLGMatrix.Fields(10).Type = adWChar
			MLGMatrix.Fields(10).Len = 50
			MLGMatrix.Fields(11).Name = "PercentAmount11"
			MLGMatrix.Fields(11).Type = adWChar
			MLGMatrix.Fields(11).Len = 50
			MLGMatrix.Fields(12).Name = "PercentAmount12"
			MLGMatrix.Fields(12).Type = adWChar
			MLGMatrix.Fields(12).Len = 50
			MLGMatrix.SetDefault = False

		Catch ex As Exception
		End Try
		
	End Sub
	
	''' <summary>
	''' Describes a three-column table holding one amount per CO code: a 10-character code, a
	''' 50-character description and a Double AmountPerCO.
	''' </summary>
	Private Sub CreateMLGMatrixCO(ByVal sNewTable As String)
		
		Try
			
			' A bound of 2 gives three slots, 0 to 2, one for each column below.
			ReDim MLGMatrixCO.Fields(2)
			MLGMatrixCO.Name = sNewTable
			
			MLGMatrixCO.Fields(0).Name = "COCode"
			MLGMatrixCO.Fields(0).Type = adWChar
			MLGMatrixCO.Fields(0).Len = 10
			MLGMatrixCO.Fields(1).Name = "CODesc"
			MLGMatrixCO.Fields(1).Type = adWChar
			MLGMatrixCO.Fields(1).Len = 50
			MLGMatrixCO.Fields(2).Name = "AmountPerCO"
			MLGMatrixCO.Fields(2).Type = 5
			
			MLGMatrixCO.SetDefault = False
			
		Catch ex As Exception
		End Try
		
	End Sub
	
	''' <summary>
	''' Uses the same three-column layout as CreateMLGMatrixCO but writes it to the separate
	''' MLGMatrixCO1 definition, so both can exist under different table names.
	''' </summary>
	Private Sub CreateMLGMatrixCO1(ByVal sNewTable As String)
		
		Try
			
			ReDim MLGMatrixCO1.Fields(2)
			MLGMatrixCO1.Name = sNewTable
			
			MLGMatrixCO1.Fields(0).Name = "COCode"
			MLGMatrixCO1.Fields(0).Type = adWChar
			MLGMatrixCO1.Fields(0).Len = 10
			MLGMatrixCO1.Fields(1).Name = "CODesc"
			MLGMatrixCO1.Fields(1).Type = adWChar
			MLGMatrixCO1.Fields(1).Len = 50
			MLGMatrixCO1.Fields(2).Name = "AmountPerCO"
			MLGMatrixCO1.Fields(2).Type = 5
			
			MLGMatrixCO1.SetDefault = False
			
		Catch ex As Exception
		End Try
		
	End Sub
	
	
	
	
	''' <summary>
	''' Describes the BookingTempSingle table, which holds one row per booking line. It uses a fixed
	''' table name and has eighteen columns, since a bound of 17 covers indices 0 to 17.
	''' </summary>
	Private Sub MakeBookingTempSingle()
		
		Try
			
			ReDim BookingTempSingle.Fields(17)
			' Sets up one index definition. The nested Fields array is resized only after the
			' Indexes ReDim, because resizing Indexes replaces every element, including any nested
			' array it held.
			ReDim BookingTempSingle.Indexes(0)
			ReDim BookingTempSingle.Indexes(0).Fields(0)
			BookingTempSingle.Name = "BookingTempSingle"
			
			BookingTempSingle.Fields(0).Name = "BookNr"
			' Type 3 is ADO's adInteger, which BookNr and FormNo both use. The value 130 is the
			' numeric form of adWChar, so the text columns here have the same Unicode character
			' type as the adWChar columns elsewhere in this class.
			BookingTempSingle.Fields(0).Type = 3
			BookingTempSingle.Fields(1).Name = "BkgAccount"
			BookingTempSingle.Fields(1).Type = 130
			BookingTempSingle.Fields(1).Len = 10
			BookingTempSingle.Fields(2).Name = "BkgText"
			BookingTempSingle.Fields(2).Type = 130
			BookingTempSingle.Fields(2).Len = 100
			BookingTempSingle.Fields(3).Name = "BkgamountDebit"
			BookingTempSingle.Fields(3).Type = 5
			' Debit and credit are kept in two separate Double columns rather than one signed
			' amount.
			BookingTempSingle.Fields(4).Name = "BkgamountCredit"
			BookingTempSingle.Fields(4).Type = 5
			BookingTempSingle.Fields(5).Name = "BkgFCCode"
			BookingTempSingle.Fields(5).Type = 130
			BookingTempSingle.Fields(5).Len = 3
			BookingTempSingle.Fields(6).Name = "BkgExchRate"
			BookingTempSingle.Fields(6).Type = 5
			BookingTempSingle.Fields(7).Name = "BkgFCAmount"
			BookingTempSingle.Fields(7).Type = 5
			' BkgVatCode holds 4 characters here, while MLGTempVAT3 gives its BkgVATCode 9, so a
			' code taken from this table always fits there.
			BookingTempSingle.Fields(8).Name = "BkgVatCode"
			BookingTempSingle.Fields(8).Type = 130
			BookingTempSingle.Fields(8).Len = 4
			BookingTempSingle.Fields(9).Name = "BkgVatBase"
			BookingTempSingle.Fields(9).Type = 5
			' BkgCC and BkgCO allow only 4 characters, whereas the matrix and CO tables key on
			' 10-character codes, so longer codes from those tables do not fit in these columns.
			BookingTempSingle.Fields(10).Name = "BkgCC"
			BookingTempSingle.Fields(10).Type = 130
			BookingTempSingle.Fields(10).Len = 4
			BookingTempSingle.Fields(11).Name = "BkgCO"
			BookingTempSingle.Fields(11).Type = 130
			BookingTempSingle.Fields(11).Len = 4
			' BkgVATAccount is a Double, unlike the text column BkgAccount, so only numeric
			' account values can go in it.
			BookingTempSingle.Fields(12).Name = "BkgVATAccount"
			BookingTempSingle.Fields(12).Type = 5
			BookingTempSingle.Fields(13).Name = "BkgVATPercent"
			BookingTempSingle.Fields(13).Type = 5
			BookingTempSingle.Fields(14).Name = "Side"
			BookingTempSingle.Fields(14).Type = 130
			BookingTempSingle.Fields(14).Len = 4
			
			BookingTempSingle.Fields(15).Name = "FCVAT"
			BookingTempSingle.Fields(15).Type = 130
			BookingTempSingle.Fields(15).Len = 10
			
			BookingTempSingle.Fields(16).Name = "Key"
			BookingTempSingle.Fields(16).Type = 130
			BookingTempSingle.Fields(16).Len = 10
			
			BookingTempSingle.Fields(17).Name = "FormNo"
			BookingTempSingle.Fields(17).Type = 3
			
			BookingTempSingle.SetDefault = False
		Catch ex As Exception
		End Try
		
	End Sub
	
	''' <summary>
	''' Describes a three-column VAT statement table: a 6-character VAT_ID, a Boolean Calculated
	''' flag and a Double VAT_ID_Amount.
	''' </summary>
	Private Sub CreateMLGVAT_Statement_swiss(ByVal sNewTable As String)
		
		Try
			ReDim MLGVAT_Statement_swiss.Fields(2)
			' BitDefault gets one slot, which is filled below with the name of the table's only
			' Boolean column.
			ReDim MLGVAT_Statement_swiss.BitDefault(0)
			
			MLGVAT_Statement_swiss.Name = sNewTable
			
			MLGVAT_Statement_swiss.Fields(0).Name = "VAT_ID"
			MLGVAT_Statement_swiss.Fields(0).Type = adWChar
			MLGVAT_Statement_swiss.Fields(0).Len = 6
			MLGVAT_Statement_swiss.Fields(1).Name = "Calculated"
			MLGVAT_Statement_swiss.Fields(1).Type = adBoolean
			' The entry is the column name as text, so it must stay identical to Fields(1).Name if
			' that column is renamed.
			MLGVAT_Statement_swiss.BitDefault(0) = "Calculated"
			MLGVAT_Statement_swiss.Fields(2).Name = "VAT_ID_Amount"
			MLGVAT_Statement_swiss.Fields(2).Type = 5

			MLGVAT_Statement_swiss.SetDefault = False
		Catch ex As Exception
		End Try
		
	End Sub
	
	''' <summary>
	''' Describes a VAT summary table with one text code column and three Double totals, for debit,
	''' credit and VAT base.
	''' </summary>
	Private Sub CreateMLGTempVAT3(ByVal sNewTable As String)
		
		Try
			
			' A bound of 3 gives four slots: the code at 0 and the three totals at 1 to 3.
			ReDim MLGTempVAT3.Fields(3)
			MLGTempVAT3.Name = sNewTable
			MLGTempVAT3.Fields(0).Name = "BkgVATCode"
			MLGTempVAT3.Fields(0).Type = 130
			' The code column holds 9 characters, wider than the 4-character BkgVatCode in
			' BookingTempSingle.
			MLGTempVAT3.Fields(0).Len = 9
			
			MLGTempVAT3.Fields(1).Name = "BkgAmountDebitTotal"
			MLGTempVAT3.Fields(1).Type = 5
			
			MLGTempVAT3.Fields(2).Name = "BkgAmountCreditTotal"
			MLGTempVAT3.Fields(2).Type = 5
			
			MLGTempVAT3.Fields(3).Name = "BkgVATBaseTotal"
			MLGTempVAT3.Fields(3).Type = 5
			
			MLGTempVAT3.SetDefault = False
			
		Catch ex As Exception
		End Try
		
	End Sub
	''' <summary>
	''' Describes an evaluation table keyed by a 10-character Chanum. It has a Double total, three
	''' Double amounts CCCO1 to CCCO3, three matching 10-character text columns CCCO1P to CCCO3P, a
	''' Double TypeCCCO and a 50-character TypeDesc. The parameter has no ByVal, but VB.NET passes
	''' by value by default.
	''' </summary>
	Private Sub CreateMLGEvalKSTKT(sNewTable As String)
		
		Try
			' A bound of 9 gives ten slots. Amount column n (1 to 3) sits at index n+1 and its
			' text partner at n+4; for example, CCCO2 is at 3 and CCCO2P at 6.
			ReDim MLGEvalKSTKT.Fields(9)
			MLGEvalKSTKT.Name = sNewTable
			
			MLGEvalKSTKT.Fields(0).Name = "Chanum"
			MLGEvalKSTKT.Fields(0).Type = 130
			MLGEvalKSTKT.Fields(0).Len = 10
			MLGEvalKSTKT.Fields(1).Name = "CCCOTotal"
			MLGEvalKSTKT.Fields(1).Type = 5
			MLGEvalKSTKT.Fields(2).Name = "CCCO1"
			MLGEvalKSTKT.Fields(2).Type = 5
			MLGEvalKSTKT.Fields(3).Name = "CCCO2"
			MLGEvalKSTKT.Fields(3).Type = 5
			MLGEvalKSTKT.Fields(4).Name = "CCCO3"
			MLGEvalKSTKT.Fields(4).Type = 5
			MLGEvalKSTKT.Fields(5).Name = "CCCO1P"
			' The P columns are text, not numbers, even though each one pairs with a Double amount
			' column.
			MLGEvalKSTKT.Fields(5).Type = 130
			MLGEvalKSTKT.Fields(5).Len = 10
			MLGEvalKSTKT.Fields(6).Name = "CCCO2P"
			MLGEvalKSTKT.Fields(6).Type = 130
			MLGEvalKSTKT.Fields(6).Len = 10
			MLGEvalKSTKT.Fields(7).Name = "CCCO3P"
			MLGEvalKSTKT.Fields(7).Type = 130
			MLGEvalKSTKT.Fields(7).Len = 10
			MLGEvalKSTKT.Fields(8).Name = "TypeCCCO"
			' TypeCCCO is stored as a Double, while TypeDesc is text of up to 50 characters.
			MLGEvalKSTKT.Fields(8).Type = 5
			
			MLGEvalKSTKT.Fields(9).Name = "TypeDesc"
			MLGEvalKSTKT.Fields(9).Type = 130
			MLGEvalKSTKT.Fields(9).Len = 50
			MLGEvalKSTKT.SetDefault = False
			
		Catch ex As Exception
		End Try
		
	End Sub
	
End Class

' Builds in-memory table definitions for the partial class ctStocks. Each definition is a
' class-level structure such as MLB002, ItemDossier or Formula, and holds a table name, a field
' list with type, length and auto-increment flag, a list of boolean field names, an index list
' with a primary-key flag, and a SetDefault switch. Each private Make routine follows the same
' order: size the arrays, fill fields and indexes, then set SetDefault. None of them creates a
' table itself; CreateTempTable is the one shown routine that hands a filled definition to
' BLLDF.CreateTable, after choosing a builder by name. Every routine swallows its own exceptions,
' so a failure part-way leaves a partly filled definition and nothing is reported.
Option Strict Off
Option Explicit On
Imports melraNo.innGlobal
Imports melraNo.innEnum  
Imports vb = Microsoft.VisualBasic

Partial Public Class ctStocks
	
   ' Initialise Business Logic
	
	'Move Tables to Global Variable
	
	Private Sub MakeMLB002()
		'****************************************************************************************
		'Usage: Working Relationships
		'       Stores profiles for users
		'       Related to MLB003 (Language definition), MLB001 (Currency definition)
		'****************************************************************************************
		Try
			
			' ReDim takes an upper bound, so Fields(8) gives nine slots, 0 through 8, matching the
			' nine field assignments below; adding a field means raising this bound first, or the
			' new assignment throws and the empty Catch hides it.
			ReDim MLB002.Fields(8)
			' Two indexes, 0 and 1. ReDim replaces the whole Indexes array, so each index's own
			' Fields array has to be sized after this line, never before it.
			ReDim MLB002.Indexes(1)
			' Each of the two indexes holds a single key field, so Fields(0) gives one slot;
			' assigning Fields(0).Name on an index whose Fields was never sized would fail
			' silently through the Catch.
			ReDim MLB002.Indexes(0).Fields(0)
			ReDim MLB002.Indexes(1).Fields(0)
			MLB002.Name = "MLB002"
			'-----------------------------------------------------------------------------
			' This next fields is the key fields - should be an Integer and AutoIncrement
			MLB002.Fields(0).Name = "UserName"
			' UserName is a 20-character wide-char field; Len is set only on the character fields
			' here, while the integer and boolean fields leave it unset.
			MLB002.Fields(0).Type = adWChar
			MLB002.Fields(0).Len = 20
			MLB002.Fields(1).Name = "UserNr" 
			MLB002.Fields(1).Type = adInteger
			' UserNr is flagged for auto-increment through AuotoInc, and it is the field the
			' primary index UserNrKey names below.
			MLB002.Fields(1).AuotoInc = True
			MLB002.Fields(2).Name = "UserPaswr"
			MLB002.Fields(2).Type = adWChar
			MLB002.Fields(2).Len = 10
			MLB002.Fields(3).Name = "DefIncAccount"
			MLB002.Fields(3).Type = adWChar
			MLB002.Fields(3).Len = 10
			MLB002.Fields(4).Name = "DefComment1"
			MLB002.Fields(4).Type = adWChar
			MLB002.Fields(4).Len = 50
			MLB002.Fields(5).Name = "DefItemDesc"
			' DefItemDesc is the one boolean field in this table, so BitDefault needs a single
			' slot.
			MLB002.Fields(5).Type = adBoolean
			' ReDim Preserve with upper bound 0 keeps at most element 0 and also works when
			' BitDefault has never been sized; the next line overwrites that slot, so BitDefault
			' lists boolean fields by name rather than by position in Fields.
			ReDim Preserve MLB002.BitDefault(0)
			MLB002.BitDefault(0) = "DefItemDesc"
			MLB002.Fields(6).Name = "DefLocation"
			MLB002.Fields(6).Type = adInteger
			MLB002.Fields(7).Name = "DefStocksAcct"
			MLB002.Fields(7).Type = adWChar
			MLB002.Fields(7).Len = 10
			MLB002.Fields(8).Name = "DefStocksComm1"
			MLB002.Fields(8).Type = adWChar
			MLB002.Fields(8).Len = 50
			
			'-----------------------------------------------------------------------------
			' Set the Primary Key for the table - it can also be an index
			'-----------------------------------------------------------------------------
			MLB002.Indexes(0).Name = "UserNrKey"
			' Index fields refer to table fields by name, so this string has to match a Name in
			' Fields exactly, including case and spaces.
			MLB002.Indexes(0).Fields(0).Name = "UserNr"
			MLB002.Indexes(0).PrimaryKey = True
			' UserNameKey never sets PrimaryKey, so UserNrKey is the only index marked primary in
			' this definition.
			MLB002.Indexes(1).Name = "UserNameKey"
			MLB002.Indexes(1).Fields(0).Name = "UserName"
			
			' SetDefault is True here and in MakeHeaderImpDef, MakeFormula, MakeArtikelType,
			' MakeATLocation, MakeMLI004_DELETED and MakeMLISyncHist; the other builders in this
			' class set it False.
			MLB002.SetDefault = True
			
		Catch ex As Exception
		End Try
		
	End Sub
	
	''' <summary>
	''' Builds a two-field definition whose single index is a composite primary key over DosNum and
	''' DosItemNum.
	''' </summary>
	Private Sub MakeItemDossier()
		
		'********************************************************************************************
		'Description: Creates a ItemDossier as Defined in the DKL_DEF\DKLDEF.MDB - ItemDossier table.
		'Parameters: None
		'********************************************************************************************
		Try
			
			' Two fields, bounds 0 and 1.
			ReDim ItemDossier.Fields(1)
			ReDim ItemDossier.Indexes(0)
			' The one index gets two key slots because its primary key spans two fields; slot
			' order is key order, with DosNum first and DosItemNum second.
			ReDim ItemDossier.Indexes(0).Fields(1)
			' The table name contains a space, as do Item Documents, Deposit Codes, Alternate
			' Location and ABC Codes 1 below, so whatever consumes Name must accept names with
			' spaces.
			ItemDossier.Name = "Item Dossier"
			'-----------------------------------------------------------------------------
			' Add the Fields
			'-----------------------------------------------------------------------------
			ItemDossier.Fields(0).Name = "DosItemNum"
			ItemDossier.Fields(0).Type = adWChar
			ItemDossier.Fields(0).Len = 30
			ItemDossier.Fields(1).Name = "DosNum"
			ItemDossier.Fields(1).Type = adInteger
			' DosNum auto-increments, yet it is still paired with DosItemNum in the primary key
			' rather than standing alone.
			ItemDossier.Fields(1).AuotoInc = True
			'-----------------------------------------------------------------------------
			' Set the Primary Key for the table - it can also be an index
			'-----------------------------------------------------------------------------
			ItemDossier.Indexes(0).Name = "PrimaryKey"
			ItemDossier.Indexes(0).Fields(0).Name = "DosNum"
			ItemDossier.Indexes(0).Fields(1).Name = "DosItemNum"
			ItemDossier.Indexes(0).PrimaryKey = True
			
			ItemDossier.SetDefault = False
			
		Catch ex As Exception
		End Try
		
	End Sub
	
	''' <summary>
	''' Builds an eight-field definition keyed on the auto-increment DocNr, with a second index on
	''' ItemNr that is not marked primary.
	''' </summary>
	Private Sub MakeItemDocuments()
		
		'********************************************************************************************
		'Description: Creates a ItemDocuments as Defined in the DKL_DEF\DKLDEF.MDB - ItemDocuments table.
		'Parameters: None
		'********************************************************************************************
		Try
			
			' Fields(7) gives eight slots, 0 to 7; the fields here are assigned in alphabetical
			' order of name.
			ReDim ItemDocuments.Fields(7)
			ReDim ItemDocuments.Indexes(1)
			ReDim ItemDocuments.Indexes(0).Fields(0)
			ReDim ItemDocuments.Indexes(1).Fields(0)
			ItemDocuments.Name = "Item Documents"
			'-----------------------------------------------------------------------------
			' Add the Fields
			'-----------------------------------------------------------------------------
			ItemDocuments.Fields(0).Name = "Description"
			ItemDocuments.Fields(0).Type = adWChar
			' Description, DocName, DocPath and VerNr are each capped at 255 characters, while
			' Remarks below uses the long wide-char type and sets no Len.
			ItemDocuments.Fields(0).Len = 255
			ItemDocuments.Fields(1).Name = "DocDate"
			ItemDocuments.Fields(1).Type = adDate
			ItemDocuments.Fields(2).Name = "DocName"
			ItemDocuments.Fields(2).Type = adWChar
			ItemDocuments.Fields(2).Len = 255
			ItemDocuments.Fields(3).Name = "DocNr"
			ItemDocuments.Fields(3).Type = adInteger
			ItemDocuments.Fields(3).AuotoInc = True
			ItemDocuments.Fields(4).Name = "DocPath"
			ItemDocuments.Fields(4).Type = adWChar
			ItemDocuments.Fields(4).Len = 255
			' ItemNr is 30 characters wide, the same width as DosItemNum in MakeItemDossier and
			' Item in MakeATLocation.
			ItemDocuments.Fields(5).Name = "ItemNr"
			ItemDocuments.Fields(5).Type = adWChar
			ItemDocuments.Fields(5).Len = 30
			ItemDocuments.Fields(6).Name = "Remarks"
			ItemDocuments.Fields(6).Type = adLongVarWChar
			ItemDocuments.Fields(7).Name = "VerNr"
			ItemDocuments.Fields(7).Type = adWChar
			ItemDocuments.Fields(7).Len = 255
			'-----------------------------------------------------------------------------
			' Set the Primary Key for the table - it can also be an index
			'-----------------------------------------------------------------------------
			ItemDocuments.Indexes(0).Name = "PrimaryKey"
			ItemDocuments.Indexes(0).Fields(0).Name = "DocNr"
			ItemDocuments.Indexes(0).PrimaryKey = True
			' The second index carries no PrimaryKey flag, so DocNr alone is the primary key.
			ItemDocuments.Indexes(1).Name = "ItemNrKey"
			ItemDocuments.Indexes(1).Fields(0).Name = "ItemNr"
			
			ItemDocuments.SetDefault = False
			
		Catch ex As Exception
		End Try
		
	End Sub
	
	''' <summary>
	''' Builds a six-field definition with three single-field indexes: HeaderNr as primary key, plus
	''' HeaderName and Module.
	''' </summary>
	Private Sub MakeHeaderImpDef()
		'**************************************************************************************
		'Description: Creates a HeaderImpDef
		'Parameters: None
		'**************************************************************************************
		Try
			
			ReDim HeaderImpDef.Fields(5)
			' Three indexes, 0 to 2, each sized to a single key field on the next three lines.
			ReDim HeaderImpDef.Indexes(2)
			ReDim HeaderImpDef.Indexes(0).Fields(0)
			ReDim HeaderImpDef.Indexes(1).Fields(0)
			ReDim HeaderImpDef.Indexes(2).Fields(0)
			HeaderImpDef.Name = "HeaderImpDef"
			'-----------------------------------------------------------------------------
			' Add the Fields
			'-----------------------------------------------------------------------------
			HeaderImpDef.Fields(0).Name = "Delimit"
			HeaderImpDef.Fields(0).Type = adBoolean
			' Delimit is the one boolean field here, so its name alone goes into BitDefault slot
			' 0.
			ReDim Preserve HeaderImpDef.BitDefault(0)
			HeaderImpDef.BitDefault(0) = "Delimit"
			HeaderImpDef.Fields(1).Name = "FileType"
			HeaderImpDef.Fields(1).Type = adWChar
			' FileType and Module are two characters wide; TableName below is ten.
			HeaderImpDef.Fields(1).Len = 2
			HeaderImpDef.Fields(2).Name = "HeaderName"
			HeaderImpDef.Fields(2).Type = adWChar
			HeaderImpDef.Fields(2).Len = 30
			HeaderImpDef.Fields(3).Name = "HeaderNr" 
			HeaderImpDef.Fields(3).Type = adInteger
			' HeaderNr auto-increments and is the only field in the primary index HeaderNrKey.
			HeaderImpDef.Fields(3).AuotoInc = True
			HeaderImpDef.Fields(4).Name = "Module"
			HeaderImpDef.Fields(4).Type = adWChar
			HeaderImpDef.Fields(4).Len = 2
			HeaderImpDef.Fields(5).Name = "TableName"
			HeaderImpDef.Fields(5).Type = adWChar
			HeaderImpDef.Fields(5).Len = 10
			'-----------------------------------------------------------------------------
			' Set the Primary Key for the table - it can also be an index
			'-----------------------------------------------------------------------------
			HeaderImpDef.Indexes(0).Name = "HeaderNrKey"
			HeaderImpDef.Indexes(0).Fields(0).Name = "HeaderNr"		 
			HeaderImpDef.Indexes(0).PrimaryKey = True		 
			HeaderImpDef.Indexes(1).Name = "NameKey"
			HeaderImpDef.Indexes(1).Fields(0).Name = "HeaderName"
			' ModuleKey and NameKey are ordinary indexes; neither sets PrimaryKey.
			HeaderImpDef.Indexes(2).Name = "ModuleKey"
			HeaderImpDef.Indexes(2).Fields(0).Name = "Module"
			
			HeaderImpDef.SetDefault = True
			
		Catch ex As Exception
		End Try
		
	End Sub
	
	''' <summary>
	''' Builds an eleven-field definition of four amounts and four single-character operators,
	''' together with a code, a description and one boolean flag, keyed on Code.
	''' </summary>
	Private Sub MakeFormula()
		'Helpfile:  Invoice Analysis Codes and Formulas.  Located in the USER\Options\ ICA_Form.hlp
		'Description: Makes table for the Formulas (How to.....)
		'Parameters: None
		Try
			
			' Fields(10) gives eleven slots, 0 to 10.
			ReDim Formula.Fields(10)
			ReDim Formula.Indexes(0)
			ReDim Formula.Indexes(0).Fields(0)
			Formula.Name = "Formula"
			'-----------------------------------------------------------------------------
			' Add the Fields
			'-----------------------------------------------------------------------------
			Formula.Fields(0).Name = "Amount1"
			' Type is given here as the literal 5, which the builders in this class use for
			' amount, quantity, price and rate fields instead of a named constant.
			Formula.Fields(0).Type = 5
			Formula.Fields(1).Name = "Amount2"
			Formula.Fields(1).Type = 5
			Formula.Fields(2).Name = "Amount3"
			Formula.Fields(2).Type = 5
			Formula.Fields(3).Name = "Amount4"
			Formula.Fields(3).Type = 5
			Formula.Fields(4).Name = "bWriteOnQuantity"
			Formula.Fields(4).Type = adBoolean
			' bWriteOnQuantity is the only boolean field here, so BitDefault gets one slot holding
			' its name.
			ReDim Preserve Formula.BitDefault(0)
			Formula.BitDefault(0) = "bWriteOnQuantity"
			Formula.Fields(5).Name = "Code"
			Formula.Fields(5).Type = adWChar
			' Code is five characters wide and is the sole field of the primary key below.
			Formula.Fields(5).Len = 5
			Formula.Fields(6).Name = "Description"
			Formula.Fields(6).Type = adWChar
			Formula.Fields(6).Len = 50
			Formula.Fields(7).Name = "Operator1"
			Formula.Fields(7).Type = adWChar
			' Each operator field holds exactly one character, Len = 1, and there is one operator
			' per amount field, numbered 1 to 4 alike.
			Formula.Fields(7).Len = 1
			Formula.Fields(8).Name = "Operator2"
			Formula.Fields(8).Type = adWChar
			Formula.Fields(8).Len = 1
			Formula.Fields(9).Name = "Operator3"
			Formula.Fields(9).Type = adWChar
			Formula.Fields(9).Len = 1
			Formula.Fields(10).Name = "Operator4"
			Formula.Fields(10).Type = adWChar
			Formula.Fields(10).Len = 1
			'-----------------------------------------------------------------------------
			' Set the Primary Key for the table - it can also be an index
			'-----------------------------------------------------------------------------
			Formula.Indexes(0).Name = "PrimaryKey"
			Formula.Indexes(0).Fields(0).Name = "Code"
			Formula.Indexes(0).PrimaryKey = True
			
			'-----------------------------------------------------------------------------
			' Set the Defaults for the table - default data can be added to this code
			'-----------------------------------------------------------------------------
			Formula.SetDefault = True
			
		Catch ex As Exception
		End Try
	End Sub
	
	''' <summary>
	''' Builds a five-field definition whose only index, DetnumKey, is not flagged PrimaryKey.
	''' </summary>
	Private Sub MakeDetailImpDef()
		'******************************************************************************
		'Description: Creates a DetailImpDef
		'Parameters: None
		'******************************************************************************
		Try
			
			ReDim DetailImpDef.Fields(4)
			ReDim DetailImpDef.Indexes(0)
			ReDim DetailImpDef.Indexes(0).Fields(0)
			DetailImpDef.Name = "DetailImpDef"
			'-----------------------------------------------------------------------------
			' Add the Fields
			'-----------------------------------------------------------------------------
			DetailImpDef.Fields(0).Name = "Detnum"
			DetailImpDef.Fields(0).Type = adWChar
			DetailImpDef.Fields(0).Len = 10
			DetailImpDef.Fields(1).Name = "ImportFrom"
			DetailImpDef.Fields(1).Type = adWChar
			DetailImpDef.Fields(1).Len = 50
			DetailImpDef.Fields(2).Name = "ImportTo"
			DetailImpDef.Fields(2).Type = adWChar
			DetailImpDef.Fields(2).Len = 50
			DetailImpDef.Fields(3).Name = "Length"
			' Length and StartingPos are stored as text, 5 and 7 characters wide, rather than as
			' integers.
			DetailImpDef.Fields(3).Type = adWChar
			DetailImpDef.Fields(3).Len = 5
			DetailImpDef.Fields(4).Name = "StartingPos"
			DetailImpDef.Fields(4).Type = adWChar
			DetailImpDef.Fields(4).Len = 7
			'-----------------------------------------------------------------------------
			' Set the Primary Key for the table - it can also be an index
			'-----------------------------------------------------------------------------
			DetailImpDef.Indexes(0).Name = "DetnumKey"
			DetailImpDef.Indexes(0).Fields(0).Name = "Detnum"
			
			DetailImpDef.SetDefault = False
			
		Catch ex As Exception
		End Try
		
	End Sub
	
	
	''' <summary>
	''' Builds a four-field definition keyed on a two-character Code.
	''' </summary>
	Private Sub MakeDepositCodes()
		
		'********************************************************************************************
		'Description: Creates a Deposit Codes as Defined in the DKL_DEF\DKLDEF.MDB - Deposit Codes table.
		'Parameters: None
		'********************************************************************************************
		Try
			
			ReDim DepositCodes.Fields(3)
			ReDim DepositCodes.Indexes(0)
			ReDim DepositCodes.Indexes(0).Fields(0)
			DepositCodes.Name = "Deposit Codes"
			'-----------------------------------------------------------------------------
			' Add the Fields
			'-----------------------------------------------------------------------------
			DepositCodes.Fields(0).Name = "Account"
			DepositCodes.Fields(0).Type = adWChar
			DepositCodes.Fields(0).Len = 10
			DepositCodes.Fields(1).Name = "Amount"
			' Amount uses the literal type 5, like the amount fields in MakeFormula.
			DepositCodes.Fields(1).Type = 5
			DepositCodes.Fields(2).Name = "Code"
			DepositCodes.Fields(2).Type = adWChar
			DepositCodes.Fields(2).Len = 2
			DepositCodes.Fields(3).Name = "Description"
			DepositCodes.Fields(3).Type = adWChar
			DepositCodes.Fields(3).Len = 50
			'-----------------------------------------------------------------------------
			' Set the Primary Key for the table - it can also be an index
			'-----------------------------------------------------------------------------
			DepositCodes.Indexes(0).Name = "PrimaryKey"
			DepositCodes.Indexes(0).Fields(0).Name = "Code"
			DepositCodes.Indexes(0).PrimaryKey = True
			
			DepositCodes.SetDefault = False
			
		Catch ex As Exception
		End Try
		
	End Sub
	
	
	''' <summary>
	''' Builds a three-field definition keyed on Code, with ShowInRed as its one boolean field.
	''' </summary>
	Private Sub MakeArtikelType()
		' As in the other builders, an exception anywhere below is discarded and ArtikelType keeps
		' whatever was filled in before it.
		Try
			ReDim ArtikelType.Fields(2)
			ReDim ArtikelType.Indexes(0)
			ReDim ArtikelType.Indexes(0).Fields(0)
			ArtikelType.Name = "ArtikelType"
			ArtikelType.Fields(0).Name = "Code"
			ArtikelType.Fields(0).Type = adWChar
			ArtikelType.Fields(0).Len = 10
			ArtikelType.Fields(1).Name = "Description"
			ArtikelType.Fields(1).Type = adWChar
			ArtikelType.Fields(1).Len = 50
			ArtikelType.Fields(2).Name = "ShowInRed"
			ArtikelType.Fields(2).Type = adBoolean
			' ReDim Preserve creates or trims BitDefault to one slot, which is then overwritten
			' with ShowInRed.
			ReDim Preserve ArtikelType.BitDefault(0)
			ArtikelType.BitDefault(0) = "ShowInRed"
			'-----------------------------------------------------------------------------
			' Set the Primary Key for the table - it can also be an index
			'-----------------------------------------------------------------------------
			ArtikelType.Indexes(0).Name = "PrimaryKey"
			ArtikelType.Indexes(0).Fields(0).Name = "Code"
			ArtikelType.Indexes(0).PrimaryKey = True
			'-----------------------------------------------------------------------------
			' Set the Defaults for the table - default data can be added to this code
			'-----------------------------------------------------------------------------
			ArtikelType.SetDefault = True
		Catch ex As Exception
		End Try
		
	End Sub
	
	''' <summary>
	''' Builds an eleven-field definition whose primary key combines Item and Location, so the key
	''' allows one row per item and location pair.
	''' </summary>
	Private Sub MakeATLocation()
		'******************************************************************************
		'*
		'* Description: Builds the alternate location table as a type
		'*
		'******************************************************************************
		
		Try
			
			ReDim ATLocation.Fields(10)
			ReDim ATLocation.Indexes(0)
			' Two key slots for the composite key, with Item first and Location second, matching
			' the assignments at the end.
			ReDim ATLocation.Indexes(0).Fields(1)
			' Name is Alternate Location, with a space, while the structure variable is
			' ATLocation.
			ATLocation.Name = "Alternate Location"
			'-----------------------------------------------------------------------------
			' Add the Fields
			'-----------------------------------------------------------------------------
			ATLocation.Fields(0).Name = "Additional Field 1"
			ATLocation.Fields(0).Type = adWChar
			ATLocation.Fields(0).Len = 30
			ATLocation.Fields(1).Name = "Additional Field 2"
			ATLocation.Fields(1).Type = adWChar
			ATLocation.Fields(1).Len = 30
			ATLocation.Fields(2).Name = "Artcountcode"
			ATLocation.Fields(2).Type = adWChar
			ATLocation.Fields(2).Len = 0
			ATLocation.Fields(3).Name = "Artqtyfreeze"
			' Artqtyfreeze, Artqtylastcou and Quantity use the literal type 5, like the amount
			' fields elsewhere in this class.
			ATLocation.Fields(3).Type = 5
			ATLocation.Fields(4).Name = "Artqtylastcou"
			ATLocation.Fields(4).Type = 5
			ATLocation.Fields(5).Name = "Date 1"
			ATLocation.Fields(5).Type = adDate
			ATLocation.Fields(6).Name = "Date 2"
			ATLocation.Fields(6).Type = adDate
			ATLocation.Fields(7).Name = "Item"
			ATLocation.Fields(7).Type = adWChar
			ATLocation.Fields(7).Len = 30
			ATLocation.Fields(8).Name = "Location"
			' Location uses the literal type 2, the same literal used for TranLocation and
			' TranMode in MakeMLI004_DELETED.
			ATLocation.Fields(8).Type = 2
			ATLocation.Fields(9).Name = "Quantity"
			ATLocation.Fields(9).Type = 5
			ATLocation.Fields(10).Name = "Reserved Qty"
			ATLocation.Fields(10).Type = adBoolean
			' Reserved Qty is the only boolean field here; its name, with its space, goes into
			' BitDefault slot 0.
			ReDim Preserve ATLocation.BitDefault(0)
			ATLocation.BitDefault(0) = "Reserved Qty"
			'-----------------------------------------------------------------------------
			' Set the Primary Key for the table - it can also be an index
			'-----------------------------------------------------------------------------
			ATLocation.Indexes(0).Name = "PrimaryKey"
			ATLocation.Indexes(0).Fields(0).Name = "Item"
			ATLocation.Indexes(0).Fields(1).Name = "Location"
			ATLocation.Indexes(0).PrimaryKey = True
			'-----------------------------------------------------------------------------
			' Set the Defaults for the table - default data can be added to this code
			'-----------------------------------------------------------------------------
			ATLocation.SetDefault = True
		Catch ex As Exception
		End Try
	End Sub
	
	''' <summary>
	''' Builds the smallest definition here: a two-character Code and a 50-character Description,
	''' with Code as the primary key.
	''' </summary>
	Private Sub MakeABCCodes1()
		'******************************************************************************
		'*
		'* Description: Builds the abccodes table for the CreateTable function
		'*
		'******************************************************************************
		
		
		Try
			ReDim ABCCodes1.Fields(1)
			ReDim ABCCodes1.Indexes(0)
			ReDim ABCCodes1.Indexes(0).Fields(0)
			ABCCodes1.Name = "ABC Codes 1"
			'-----------------------------------------------------------------------------
			' Add the Fields
			'-----------------------------------------------------------------------------
			ABCCodes1.Fields(0).Name = "Code"
			ABCCodes1.Fields(0).Type = adWChar
			ABCCodes1.Fields(0).Len = 2
			ABCCodes1.Fields(1).Name = "Description"
			ABCCodes1.Fields(1).Type = adWChar
			ABCCodes1.Fields(1).Len = 50
			'-----------------------------------------------------------------------------
			' Set the Primary Key for the table - it can also be an index
			'-----------------------------------------------------------------------------
			ABCCodes1.Indexes(0).Name = "PrimaryKey"
			ABCCodes1.Indexes(0).Fields(0).Name = "Code"
			ABCCodes1.Indexes(0).PrimaryKey = True
			
			ABCCodes1.SetDefault = False
		Catch ex As Exception
		End Try
	End Sub
	
	''' <summary>
	''' Chooses a builder by sOrigname, lets it fill a definition named after sTable, and returns
	''' BLLDF.CreateTable's result for that definition, with first argument 1. An unmatched name
	''' leaves the result at the Boolean default False, and because the assignment is the last step
	''' in each case, an exception in a builder or in CreateTable also gives False.
	''' </summary>
	Public Function CreateTempTable(ByVal sOrigname As String, ByVal sTable As String) As Boolean
		Try
			' Only five names match; each of the two component names is accepted both with and
			' without a leading ## prefix.
			Select Case sOrigname
				Case "TempOrderSchedule"
					' sTable becomes the definition's Name inside MakeTempOrderSchedule, so the
					' table passed on carries the caller's name, not sOrigname.
					MakeTempOrderSchedule(sTable)
					CreateTempTable = BLLDF.CreateTable(1, TempOrderSchedule)
				Case "##TempITEM_Comp_STK", "TempITEM_Comp_STK"
					MakeTempITEM_Comp_STK(sTable)
					' Both component cases pass tempComp to CreateTable; they differ only in which
					' builder runs first.
					CreateTempTable = BLLDF.CreateTable(1, tempComp)
				Case "##TempITEM_CompM_STK", "TempITEM_CompM_STK"
					MakeTempITEM_CompM_STK(sTable)
					CreateTempTable = BLLDF.CreateTable(1, tempComp)
			End Select
		Catch ex As Exception
		End Try
	End Function
	
	''' <summary>
	''' Fills a fourteen-field definition under a name the caller supplies; only the fields are
	''' filled below.
	''' </summary>
	Private Sub MakeTempOrderSchedule(ByVal sName As String)
		Try
			' Fields(13) gives fourteen slots, 0 to 13.
			ReDim TempOrderSchedule.Fields(13)
			ReDim TempOrderSchedule.Indexes(1)
			ReDim TempOrderSchedule.Indexes(0).Fields(0)
			ReDim TempOrderSchedule.Indexes(1).Fields(0)
			' Name comes from sName, so one builder can define tables under different names on
			' each call.
			TempOrderSchedule.Name = sName
			TempOrderSchedule.Fields(0).Name = "Supnum"
			TempOrderSchedule.Fields(0).Type = adInteger
			TempOrderSchedule.Fields(1).Name = "Ordnum"
			TempOrderSchedule.Fields(1).Type = adInteger
			TempOrderSchedule.Fields(2).Name = "Schedule"
			TempOrderSchedule.Fields(2).Type = adDate
			TempOrderSchedule.Fields(3).Name = "Schedule Should"
			TempOrderSchedule.Fields(3).Type = adDate
			TempOrderSchedule.Fields(4).Name = "OrdDQDateEntered"
			TempOrderSchedule.Fields(4).Type = adDate
			TempOrderSchedule.Fields(5).Name = "Artnum"
			TempOrderSchedule.Fields(5).Type = adWChar
			TempOrderSchedule.Fields(5).Len = 30
			TempOrderSchedule.Fields(6).Name = "Position"
			TempOrderSchedule.Fields(6).Type = adInteger
			TempOrderSchedule.Fields(7).Name = "Status"
			TempOrderSchedule.Fields(7).Type = adInteger
			TempOrderSchedule.Fields(8).Name = "Rank"
			TempOrderSchedule.Fields(8).Type = adInteger
			TempOrderSchedule.Fields(9).Name = "Reserved"
			TempOrderSchedule.Fields(9).Type = adInteger
			TempOrderSchedule.Fields(10).Name = "QtyInward"
			' QtyInward and QtyOutward use the literal type 5, while the number fields use the
			' integer type.
			TempOrderSchedule.Fields(10).Type = 5
			TempOrderSchedule.Fields(11).Name = "QtyOutward"
			TempOrderSchedule.Fields(11).Type = 5
			TempOrderSchedule.Fields(12).Name = "Cusnum"
			TempOrderSchedule.Fields(12).Type = adInteger
			TempOrderSchedule.Fields(13).Name = "Subsupnum"
			TempOrderSchedule.Fields(13).Type = adInteger
			'-----------------------------------------------------------------------------
			' Set the Defaults for the table - default data can be added to this code
			'-----------------------------------------------------------------------------
			TempOrderSchedule.SetDefault = False
		Catch ex As Exception
		End Try
	End Sub
	
	
	''' <summary>
	''' Builds a 23-field definition with four indexes: a primary key on TranNumber and three
	''' two-field indexes that each begin with TranItemNumber.
	''' </summary>
	Private Sub MakeMLI004_DELETED()
		'********************************************************************************************
		'Description: Creates a MLI004_DELETED as Defined in the DKL_DEF\DKLDEF.MDB - MLI004_DELETED table.
		'Parameters: None
		'********************************************************************************************
		Try
			
			' Fields(22) gives 23 slots, 0 to 22.
			ReDim MLI004_DELETED.Fields(22)
			' Index 0 gets one key slot and indexes 1 to 3 get two each, matching the assignments
			' at the end of the method.
			ReDim MLI004_DELETED.Indexes(3)
			ReDim MLI004_DELETED.Indexes(0).Fields(0)
			ReDim MLI004_DELETED.Indexes(1).Fields(1)
			ReDim MLI004_DELETED.Indexes(2).Fields(1)
			ReDim MLI004_DELETED.Indexes(3).Fields(1)
			MLI004_DELETED.Name = "MLI004_DELETED"
			'-----------------------------------------------------------------------------
			' Add the Fields
			'-----------------------------------------------------------------------------
			MLI004_DELETED.Fields(0).Name = "Date Entered"
			MLI004_DELETED.Fields(0).Type = adDate
			MLI004_DELETED.Fields(1).Name = "Date Updated"
			MLI004_DELETED.Fields(1).Type = adDate
			MLI004_DELETED.Fields(2).Name = "Entered By"
			MLI004_DELETED.Fields(2).Type = adWChar
			MLI004_DELETED.Fields(2).Len = 10
			MLI004_DELETED.Fields(3).Name = "TranBalance"
			MLI004_DELETED.Fields(3).Type = 5
			MLI004_DELETED.Fields(4).Name = "TranComment"
			MLI004_DELETED.Fields(4).Type = adWChar
			MLI004_DELETED.Fields(4).Len = 30
			MLI004_DELETED.Fields(5).Name = "TranDate"
			MLI004_DELETED.Fields(5).Type = adDate
			MLI004_DELETED.Fields(6).Name = "TranExcluded"
			MLI004_DELETED.Fields(6).Type = adBoolean
			' TranExcluded is the only boolean field here, so BitDefault holds just its name.
			ReDim Preserve MLI004_DELETED.BitDefault(0)
			MLI004_DELETED.BitDefault(0) = "TranExcluded"
			MLI004_DELETED.Fields(7).Name = "TranInwards"
			MLI004_DELETED.Fields(7).Type = 5
			MLI004_DELETED.Fields(8).Name = "TranItemNumber"
			MLI004_DELETED.Fields(8).Type = adWChar
			MLI004_DELETED.Fields(8).Len = 30
			MLI004_DELETED.Fields(9).Name = "TranLocation"
			' TranLocation and TranMode use the literal type 2, like Location in MakeATLocation.
			MLI004_DELETED.Fields(9).Type = 2
			MLI004_DELETED.Fields(10).Name = "TranLocBalance"
			MLI004_DELETED.Fields(10).Type = 5
			MLI004_DELETED.Fields(11).Name = "TranMode"
			MLI004_DELETED.Fields(11).Type = 2
			MLI004_DELETED.Fields(12).Name = "TranNumber"
			MLI004_DELETED.Fields(12).Type = adInteger
			MLI004_DELETED.Fields(13).Name = "TranOrderNumber"
			MLI004_DELETED.Fields(13).Type = adInteger
			MLI004_DELETED.Fields(14).Name = "TranOutwards"
			MLI004_DELETED.Fields(14).Type = 5
			MLI004_DELETED.Fields(15).Name = "TranPostDate"
			MLI004_DELETED.Fields(15).Type = adDate
			MLI004_DELETED.Fields(16).Name = "TranPrice"
			MLI004_DELETED.Fields(16).Type = 5
			MLI004_DELETED.Fields(17).Name = "Updated By"
			MLI004_DELETED.Fields(17).Type = adWChar
			MLI004_DELETED.Fields(17).Len = 10
			MLI004_DELETED.Fields(18).Name = "Tranforprice"
			MLI004_DELETED.Fields(18).Type = 5
			MLI004_DELETED.Fields(19).Name = "TranforExRate"
			MLI004_DELETED.Fields(19).Type = 5
			MLI004_DELETED.Fields(20).Name = "TranNetPurPrice"
			MLI004_DELETED.Fields(20).Type = 5
			MLI004_DELETED.Fields(21).Name = "TranNetSelPrice"
			MLI004_DELETED.Fields(21).Type = 5
			' Tranforcurr is three characters wide.
			MLI004_DELETED.Fields(22).Name = "Tranforcurr"
			MLI004_DELETED.Fields(22).Type = adWChar
			MLI004_DELETED.Fields(22).Len = 3
			'-----------------------------------------------------------------------------
			' Set the Primary Key for the table - it can also be an index
			'-----------------------------------------------------------------------------
			MLI004_DELETED.Indexes(0).Name = "TranNumberKey"
			MLI004_DELETED.Indexes(0).Fields(0).Name = "TranNumber"
			MLI004_DELETED.Indexes(0).PrimaryKey = True
			' TranDateKey pairs TranItemNumber with TranDate, and TranItemDateKey pairs it with
			' TranPostDate.
			MLI004_DELETED.Indexes(1).Name = "TranDateKey"
			MLI004_DELETED.Indexes(1).Fields(0).Name = "TranItemNumber"
			MLI004_DELETED.Indexes(1).Fields(1).Name = "TranDate"
			MLI004_DELETED.Indexes(2).Name = "TranItemDateKey"
			MLI004_DELETED.Indexes(2).Fields(0).Name = "TranItemNumber"
			MLI004_DELETED.Indexes(2).Fields(1).Name = "TranPostDate"
			' TranItemNumberKey orders by item and then TranNumber; none of the three two-field
			' indexes is flagged primary.
			MLI004_DELETED.Indexes(3).Name = "TranItemNumberKey"
			MLI004_DELETED.Indexes(3).Fields(0).Name = "TranItemNumber"
			MLI004_DELETED.Indexes(3).Fields(1).Name = "TranNumber"
			
			MLI004_DELETED.SetDefault = True
			
		Catch ex As Exception
		End Try
		
	End Sub
	
	''' <summary>
	''' Builds a five-field definition; only the fields are sized and filled, and Indexes is left
	''' untouched, unlike the other builders in this class.
	''' </summary>
	Private Sub MakeMLISyncHist()
		'******************************************************************************
		'*
		'* Description: Builds the sync history table
		'*
		'******************************************************************************
		Try
			' Fields(4) gives five slots, 0 to 4.
			ReDim MLISyncHist.Fields(4)
			MLISyncHist.Name = "MLISyncHist"
			'-----------------------------------------------------------------------------
			' Add the Fields
			'-----------------------------------------------------------------------------
			MLISyncHist.Fields(0).Name = "SyncDate"
			' SyncDate and SyncTime both use the date type.
			MLISyncHist.Fields(0).Type = adDate
			MLISyncHist.Fields(1).Name = "SyncTime"
			MLISyncHist.Fields(1).Type = adDate
			MLISyncHist.Fields(2).Name = "SyncOption"
			MLISyncHist.Fields(2).Type = adInteger
			MLISyncHist.Fields(3).Name = "SyncRemarks"
			' SyncRemarks uses the long wide-char type and sets no Len, like Remarks in
			' MakeItemDocuments.
			MLISyncHist.Fields(3).Type = adLongVarWChar
			MLISyncHist.Fields(4).Name = "SyncUser"
			' SyncUser is 100 characters wide, wider than the 20-character UserName in MakeMLB002.
			MLISyncHist.Fields(4).Type = adWChar
			MLISyncHist.Fields(4).Len = 100
			
			'-----------------------------------------------------------------------------
			' Set the Defaults for the table - default data can be added to this code
			'-----------------------------------------------------------------------------
			MLISyncHist.SetDefault = True
			
		Catch ex As Exception
		End Try
		
		
	End Sub
	
End Class

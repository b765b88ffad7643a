' Builds in-memory table definitions and looks up table names for the order module's database.
' GetTableNames turns a database selector and a table number into a table name. Each builder fills
' one shared innGlobal.TableType field (Labels, ESRInfo, UserInfo, tempComp or tempTB) with
' columns and indexes. CreateMainTable and CreateTempTable then pass that filled structure to the
' injected DatabaseFunctionBL's CreateTable, with first argument 0 for the main tables and 1 for
' the temp tables. The builders overwrite shared fields, so a builder must run immediately before
' the CreateTable call that reads its result.
Option Strict Off
Option Explicit On

Imports vallaTro
Imports melraNo

Partial Public Class ctOrder
	
	''' <summary>
	''' Set through the constructor, and every CreateTable call goes through it. If it is Nothing,
	''' the resulting exception is swallowed and the Create functions return False.
	''' </summary>
	Private BLLDF As vallaTro.DatabaseFunctionBL = Nothing
	Private g_nDatabaseType As Short

	''' <summary>
	''' Each of these holds one definition that its Make builder rebuilds on every call, replacing
	''' the Fields and Indexes arrays.
	''' </summary>
	Private Labels As innGlobal.TableType
	Private ESRInfo As innGlobal.TableType
	Private UserInfo As innGlobal.TableType

	''' <summary>
	''' Scratch definitions shared by several builders: tempTB for the temp tables and tempComp for
	''' the MLO/MLC layouts. Each builder overwrites the Name and Fields left by the previous one.
	''' </summary>
	Private tempTB As innGlobal.TableType
	Private tempComp As innGlobal.TableType

	''' <summary>
	''' Numeric column type codes written into each field's Type. Text columns use adWChar together
	''' with a Len, while these fixed-size types leave Len unset.
	''' </summary>
	Const adDate As Integer = 7
	Const adDouble As Integer = 5
	Const adSmallInt As Integer = 2
	Const adInteger As Integer = 3
	
	''' <summary>
	''' Keeps the database type and the business-layer helper for later calls. Nothing is built
	''' here, so the table definitions stay empty until a builder runs.
	''' </summary>
	Public Sub New(ByVal nDatabaseType As Short, ByVal blldf1 As DatabaseFunctionBL)
		MyBase.New()

		g_nDatabaseType = nDatabaseType
		BLLDF = blldf1

	End Sub
	
	''' <summary>
	''' Looks up a table name through a two-level switch: nWhatMDB picks the set (0 covers numbers 1
	''' to 5, 1 covers 1 to 104) and nWhatTable picks the entry. Any other pair falls through both
	''' Select blocks and returns the empty initial value. For example, (1, 27) gives MLO003A, while
	''' (0, 6) or (2, 1) gives an empty string. Several names contain spaces, such as Shipment
	''' Codes, so they must be used exactly as returned.
	''' </summary>
	Public Function GetTableNames(ByVal nWhatMDB As Integer, ByVal nWhatTable As Integer) As String
		Dim sRet As String = ""
		
		Try
			Select Case nWhatMDB
				Case 0
					Select Case nWhatTable
						Case 1 ' ctf
							sRet = "CTF"

						Case 2 ' order item
							sRet = "MLB001"

						Case 3 ' labels
							sRet = "Labels"

						Case 4 ' ESR info
							sRet = "ESRInfo"

						Case 5 ' User informations
							sRet = "UserInfo"
					End Select
				' Numbers in this set have their own meanings: 1 gives MLCTF here but CTF under
				' set 0, and 2 gives MLO002 here but MLB001 there.
				Case 1
					Select Case nWhatTable

						Case 1 ' ctf
							sRet = "MLCTF"

						Case 2 'Orders
							sRet = "MLO002"

						Case 3 'Items
							sRet = "MLO003"

						Case 4 'Texts
							sRet = "MLG004"

						Case 5 'Salesmen
							sRet = "Salesmen"

						Case 6 'Shipment Codes
							sRet = "Shipment Codes"

						Case 7 'Conditions
							sRet = "Conditions"

						Case 8 'Report
							sRet = "Reports"

						Case 9 'ABC-Codes
							sRet = "ABC Codes 2"

						Case 10 'Boni
							sRet = "Boni"

						Case 11 'Units
							sRet = "Units"

						Case 12 'BESR Address
							sRet = "BESR Records"

						Case 13 ' Report Names
							sRet = "Report Names"

						Case 14 ' Pending orders
							sRet = "Deliveries"

						Case 15 ' Pending order details
							sRet = "Delivery Details"

						Case 16 ' MLC001 
							sRet = "MLC001"
						Case 17 ' MLO01
							sRet = "MLO001"
						Case 18 ' Serial Number
							sRet = "SerialNumber"
						Case 19 ' Order Backlog
							sRet = "OrderBacklog"
						Case 20 ' MLB002
							sRet = "MLB002"
						Case 21 ' MLB003
							sRet = "MLB003"
						Case 22 ' Single invoice
							sRet = "Single Invoice"
						Case 23 ' Single invoice detail
							sRet = "Single Invoice Details"
						Case 24 ' Order sizes
							sRet = "Order Sizes"
						Case 25 ' Deposit codes
							sRet = "Deposit Codes"
						Case 26 ' Status
							sRet = "Status"
						Case 27 ' Order Item Swiss
							sRet = "MLO003A"
						Case 28 ' StandardText 1
							sRet = "StandardText1"
						Case 29 ' Order contact
							sRet = "MLO002A"
						Case 30 ' CustDocument
							sRet = "CustDocument"
						Case 31 ' Customer Budget
							sRet = "Customer Budget"
						Case 32 ' ItemPurPrice
							sRet = "ItemPurPrice"
						Case 33 ' SplitSchedule
							sRet = "SplitSchedule"
						Case 34 ' Defective Item
							sRet = "DefectiveItem"
						Case 35 ' Defective Header
							sRet = "DefectiveHeader"
						Case 36 ' ReplaceVAT
							sRet = "ReplaceVAT"
						Case 37 ' MLO003SET
							sRet = "MLO003SET"
						Case 38 ' Call Dossier
							sRet = "Dossier"
						Case 39 ' Frutt Info2
							sRet = "Frutt Info2"
						Case 40 ' Frutt Info2 Split
							sRet = "Frutt Info2 Split"
						Case 41 ' ObjectInfo
							sRet = "ObjectInfo"

						Case 42 ' CampingPlaces
							sRet = "CampingPlaces"

						Case 43 ' Wohnmobil IstZust
							sRet = "Wohnmobil Ist Zustand"

						Case 44 ' Wohnwa IstZust
							sRet = "Wohnwa IstZust"

						Case 45 ' Wohnwagen Dach
							sRet = "Wohnwagen Schutzdach"

						Case 46 ' Zelt Ist Zust
							sRet = "Zelt Ist Zust"

						Case 47 ' Wohnwa IstZust2
							sRet = "Wohnwa IstZust2"

						Case 48 ' Wohnwa IstZust3
							sRet = "Wohnwa IstZust3"

						Case 49 ' Wohnwagen Schutzdach2
							sRet = "Wohnwagen Schutzdach2"

						Case 50 ' Wohnwagen Schutzdach3
							sRet = "Wohnwagen Schutzdach3"

						Case 51 ' Wohnwagen Marke
							sRet = "WWMarke"

						Case 52 ' Wohnwagen Typ
							sRet = "WWTyp"

						Case 53 ' Wohnwagen Bezeichnung
							sRet = "WWBezeichnung"

						Case 54 ' Wohnwa Form
							sRet = "WWForm"

						Case 55 ' WWKaminTyp
							sRet = "WWKaminTyp"

						Case 56 ' Artikel Typ
							sRet = "ArtikelType"

						Case 57 ' Wickart
							sRet = "Wickart"

						Case 58 ' Set Items
							sRet = "MLI021"

						Case 59 ' Set Item Details
							sRet = "MLI022"

						Case 60 ' Akonto
							sRet = "Akonto"

						Case 61 ' Save Doc
							sRet = "UserDoc"

						Case 62 ' Order Type
							sRet = "OrderType"

						Case 63 ' Versandart
							sRet = "DeliveryCondition"

						Case 64 ' Object
							sRet = "MLOBJ01"

						Case 65 ' Object document
							sRet = "Object Documents"

						Case 66 ' actions
							sRet = "MLA007"

						Case 67 ' project info
							sRet = "ProjectInfo"
						Case 68 ' project info update
							sRet = "ProjectInfoUpdate"
						Case 69 ' project info document
							sRet = "ProjectInfoDocument"
						Case 70 ' branches
							sRet = "Branches"
						Case 71 ' document type
							sRet = "DocumentType"
						Case 72 ' Delivery address
							sRet = "DeliveryLocation"
						Case 73 ' Objects
							sRet = "MLObjects"
						Case 74 ' Documents
							sRet = "OrderDocuments"

						Case 75 ' ORD_Com1
							sRet = "ORD_Com1"

						Case 76 ' ORD_Com2
							sRet = "ORD_Com2"

						Case 77 ' ORD_Com3
							sRet = "ORD_Com3"

						Case 78 ' ORD_Com4
							sRet = "ORD_Com4"

						Case 79 ' ORD_Com5
							sRet = "ORD_Com5"

						Case 80 ' ORD_Com6
							sRet = "ORD_Com6"

						Case 81 ' ORD_Com7
							sRet = "ORD_Com7"

						Case 82 ' ORD_Com8
							sRet = "ORD_Com8"

						Case 83 ' ORD_Com9
							sRet = "ORD_Com9"

						Case 84 ' ORD_Com10
							sRet = "ORD_Com10"

						Case 85 ' Undo invoices
							sRet = "MLOUndoInvoices"

						Case 86 ' Log_MLO002
							sRet = "Log_MLO002"

						Case 87 ' MLO002Config
							sRet = "MLO002Config"

						Case 88 ' MLO003Config
							sRet = "MLO003Config"

						Case 89 ' Articles
							sRet = "MLCArtnum"

						Case 90 ' Discount groups
							sRet = "MLODiscountGroup"

						Case 91 ' MLOEMT
							sRet = "MLOEMT"

						Case 92 ' Artikel
							sRet = "MLCDiscounts"

						Case 93 ' ClickNAkaz
							sRet = "MLONAKA"

						Case 94 ' ClickNAkaz Temp
							sRet = "MLONAKAT"

						Case 95 ' ClickNAkaz Temp3
							sRet = "MLONAKAM"

						Case 96 ' ClickNAkaz Weishop Header
							sRet = "MLONAKAW_H"

						Case 97 ' ClickNAkaz Weishop Details
							sRet = "MLONAKAW_D"

						Case 98 ' Temp Webadress
							sRet = "MLOTempWebAddress"

						Case 99 ' Packing Header
							sRet = "Packing"

						Case 100 ' Packing Details
							sRet = "Packing Details"

						Case 101 ' Travel
							sRet = "MLD005_WBooking"

						Case 102 ' MLO003Discount
							sRet = "MLO003Discount"

						Case 103 'ClickNAkaz Status
							sRet = "MLONAKAStatus"

						Case 104 ' Pay advance
							sRet = "MLOAkontoSettings"

					End Select

			End Select
		Catch ex As Exception

		End Try
		
		' Assigning to the function name sets the return value. Because the Catch is empty, a
		' failure also ends up returning whatever sRet held, normally the empty string.
		GetTableNames = sRet
		
	End Function
	
	''' <summary>
	''' Fills tempComp with the discount group layout: four columns (upper bound 3 gives slots 0 to
	''' 3) and two indexes. One index is on Grpnum alone and one on Grpnum plus Disclevel, with
	''' Fields arrays of 1 and 2 slots to match.
	''' </summary>
	Private Sub MakeDiscountGroup()
		
		Try
			tempComp.Fields = New innGlobal.FieldType(3) {}
			tempComp.Indexes = New innGlobal.IndexType(1) {}
			' Each index's Fields array must have exactly one slot per key column. Adding a column
			' to a key means raising this bound too, or the later assignment throws and the empty
			' Catch leaves the definition half built.
			tempComp.Indexes(0).Fields = New innGlobal.FieldType(0) {}
			tempComp.Indexes(1).Fields = New innGlobal.FieldType(1) {}

			tempComp.Name = "MLODiscountGroup"

			tempComp.Fields(0).Name = "Grpnum"
			tempComp.Fields(0).Type = adWChar
			tempComp.Fields(0).Len = 10
			
			tempComp.Fields(1).Name = "Grpdesc1"
			tempComp.Fields(1).Type = adWChar
			tempComp.Fields(1).Len = 30

			tempComp.Fields(2).Name = "Disclevel"
			tempComp.Fields(2).Type = adWChar
			tempComp.Fields(2).Len = 3

			tempComp.Fields(3).Name = "Discount"
			tempComp.Fields(3).Type = adDouble
			
			tempComp.Indexes(0).Name = "Artgroupkey"
			tempComp.Indexes(0).Fields(0).Name = "Grpnum"

			tempComp.Indexes(1).Name = "ArtgroupLevelkey"
			tempComp.Indexes(1).Fields(0).Name = "Grpnum"
			tempComp.Indexes(1).Fields(1).Name = "Disclevel"

			' SetDefault stays False here, as in every builder except MakeESRInfo.
			tempComp.SetDefault = False
		Catch ex As Exception

		End Try
		
	End Sub
	
	''' <summary>
	''' Builds the MLOUndoInvoices layout in tempComp: seven columns headed by the auto-increment
	''' Nr, an OrderKey index on Orhnum, and the index flagged as primary key on Nr. The primary key
	''' sits at index position 1 rather than 0.
	''' </summary>
	Private Sub MakeMLOUndoInvoices()
		
		Try
			tempComp.Fields = New innGlobal.FieldType(6) {}
			tempComp.Indexes = New innGlobal.IndexType(1) {}
			tempComp.Indexes(0).Fields = New innGlobal.FieldType(0) {}
			tempComp.Indexes(1).Fields = New innGlobal.FieldType(0) {}

			tempComp.Name = "MLOUndoInvoices"
			tempComp.Fields(0).Name = "Nr"
			tempComp.Fields(0).Type = adInteger
			' AuotoInc is set only on Nr, the same column the PrimaryKey index uses.
			tempComp.Fields(0).AuotoInc = True
			
			tempComp.Fields(1).Name = "Orhnum"
			tempComp.Fields(1).Type = adInteger
			
			tempComp.Fields(2).Name = "Orhnuminv"
			tempComp.Fields(2).Type = adInteger

			tempComp.Fields(3).Name = "InvDate"
			tempComp.Fields(3).Type = adDate

			tempComp.Fields(4).Name = "Orhtotal"
			tempComp.Fields(4).Type = adDouble

			tempComp.Fields(5).Name = "DateEntered"
			tempComp.Fields(5).Type = adDate

			tempComp.Fields(6).Name = "Orhcusnum"
			tempComp.Fields(6).Type = adInteger

			tempComp.Indexes(0).Name = "OrderKey"
			tempComp.Indexes(0).Fields(0).Name = "Orhnum"
			
			tempComp.Indexes(1).Name = "PrimaryKey"
			tempComp.Indexes(1).Fields(0).Name = "Nr"
			tempComp.Indexes(1).PrimaryKey = True
			
			tempComp.SetDefault = False
		Catch ex As Exception

		End Try
		
	End Sub
	
	''' <summary>
	''' Builds the OrderDocuments layout in tempComp with eight columns and a single index on Nr.
	''' Unlike the neighbouring builders it has no Try block, so an exception while filling the
	''' arrays reaches the caller.
	''' </summary>
	Private Sub OrderMakeDocuments()
		
		tempComp.Fields = New innGlobal.FieldType(7) {}
		tempComp.Indexes = New innGlobal.IndexType(0) {}
		tempComp.Indexes(0).Fields = New innGlobal.FieldType(0) {}
		
		tempComp.Name = "OrderDocuments"
		
		tempComp.Fields(0).Name = "Nr"
		tempComp.Fields(0).Type = adInteger
		tempComp.Fields(0).AuotoInc = True
		
		tempComp.Fields(1).Name = "Type"
		tempComp.Fields(1).Type = adInteger
		
		tempComp.Fields(2).Name = "OrderNr"
		tempComp.Fields(2).Type = adInteger
		
		tempComp.Fields(3).Name = "Title"
		tempComp.Fields(3).Type = adWChar
		tempComp.Fields(3).Len = 100
		
		tempComp.Fields(4).Name = "DateEntered"
		tempComp.Fields(4).Type = adDate
		
		tempComp.Fields(5).Name = "Document"
		tempComp.Fields(5).Type = adWChar
		tempComp.Fields(5).Len = 100
		
		tempComp.Fields(6).Name = "DocumentPath"
		tempComp.Fields(6).Type = adWChar
		' DocumentPath and Comments get 250 characters, the longest text length used in this
		' class, while Title and Document get 100.
		tempComp.Fields(6).Len = 250
		
		tempComp.Fields(7).Name = "Comments"
		tempComp.Fields(7).Type = adWChar
		tempComp.Fields(7).Len = 250
		
		tempComp.Indexes(0).Name = "PrimaryKey"
		tempComp.Indexes(0).Fields(0).Name = "Nr"

		tempComp.SetDefault = False
		
	End Sub
	
	''' <summary>
	''' Builds the MLCDiscounts layout in tempComp: Nr as auto-increment key, the customer number, a
	''' ten-character Grpnum matching the Grpnum width in MLODiscountGroup, and an integer Level.
	''' The If True block always runs.
	''' </summary>
	Private Sub MakeMLCDiscounts()
		
		If True Then
			tempComp.Fields = New innGlobal.FieldType(3) {}
			tempComp.Indexes = New innGlobal.IndexType(0) {}
			tempComp.Indexes(0).Fields = New innGlobal.FieldType(0) {}
			
			tempComp.Name = "MLCDiscounts"
			
			tempComp.Fields(0).Name = "Nr"
			tempComp.Fields(0).Type = adInteger
			tempComp.Fields(0).AuotoInc = True
			
			tempComp.Fields(1).Name = "Cusnum"
			tempComp.Fields(1).Type = adInteger
			
			tempComp.Fields(2).Name = "Grpnum"
			tempComp.Fields(2).Type = adWChar
			tempComp.Fields(2).Len = 10
			
			tempComp.Fields(3).Name = "Level"
			tempComp.Fields(3).Type = adInteger
			
			tempComp.Indexes(0).Name = "PrimaryKey"
			tempComp.Indexes(0).Fields(0).Name = "Nr"
			
			tempComp.SetDefault = False
		End If
		
	End Sub
	
	''' <summary>
	''' Builds and creates one of three main tables, chosen by sTable, which must match Labels,
	''' ESRInfo or UserInfo exactly. With any other name the result is never assigned, so the
	''' function returns False. An exception inside a builder call or CreateTable is swallowed and
	''' also leaves False unless a result was already assigned.
	''' </summary>
	Public Function CreateMainTable(ByVal sTable As String) As Boolean
		
		Try
			Select Case sTable
				Case "Labels"
					' The builder call has to come first, since CreateTable receives the structure
					' it has just filled.
					MakeLabels()
					CreateMainTable = BLLDF.CreateTable(0, Labels)
				Case "ESRInfo"
					MakeESRInfo()
					CreateMainTable = BLLDF.CreateTable(0, ESRInfo)
				Case "UserInfo"
					MakeUserInfo()
					CreateMainTable = BLLDF.CreateTable(0, UserInfo)
			End Select
		Catch exx As Exception

		End Try
		
	End Function

	''' <summary>
	''' Defines UserInfo with an auto-increment Id as its single-column primary key and six text
	''' columns of 100 or 250 characters.
	''' </summary>
	Private Sub MakeUserInfo()
		Try
			UserInfo.Fields = New innGlobal.FieldType(6) {}
			UserInfo.Indexes = New innGlobal.IndexType(0) {}
			UserInfo.Indexes(0).Fields = New innGlobal.FieldType(0) {}

			UserInfo.Name = "UserInfo"
			UserInfo.Fields(0).Name = "Id"
			UserInfo.Fields(0).Type = adInteger
			UserInfo.Fields(0).AuotoInc = True

			UserInfo.Fields(1).Name = "ModuleName"
			UserInfo.Fields(1).Type = adWChar
			UserInfo.Fields(1).Len = 100

			UserInfo.Fields(2).Name = "UserName"
			UserInfo.Fields(2).Type = adWChar
			UserInfo.Fields(2).Len = 100

			UserInfo.Fields(3).Name = "ComputerName"
			UserInfo.Fields(3).Type = adWChar
			UserInfo.Fields(3).Len = 100

			UserInfo.Fields(4).Name = "LoginName"
			UserInfo.Fields(4).Type = adWChar
			UserInfo.Fields(4).Len = 100

			UserInfo.Fields(5).Name = "LicFile"
			UserInfo.Fields(5).Type = adWChar
			UserInfo.Fields(5).Len = 100

			UserInfo.Fields(6).Name = "LicPath"
			UserInfo.Fields(6).Type = adWChar
			UserInfo.Fields(6).Len = 250

			UserInfo.Indexes(0).Name = "PrimaryKey"
			UserInfo.Indexes(0).Fields(0).Name = "Id"
			UserInfo.Indexes(0).PrimaryKey = True

			UserInfo.SetDefault = False
		Catch ex As Exception

		End Try
	End Sub
	
	''' <summary>
	''' Defines ESRInfo with eighteen columns (upper bound 17) and two indexes: the primary key on
	''' Nr and a SecondaryKey over Company and Description. Every Boolean column is also recorded by
	''' name in BitDefault, and this is the only table here with SetDefault True.
	''' </summary>
	Private Sub MakeESRInfo()
		Try
			ESRInfo.Fields = New innGlobal.FieldType(17) {}
			ESRInfo.Indexes = New innGlobal.IndexType(1) {}
			ESRInfo.Indexes(0).Fields = New innGlobal.FieldType(0) {}
			ESRInfo.Indexes(1).Fields = New innGlobal.FieldType(1) {}

			ESRInfo.Name = "ESRInfo"
			ESRInfo.Fields(0).Name = "BankBC"
			ESRInfo.Fields(0).Type = adWChar
			ESRInfo.Fields(0).Len = 20

			ESRInfo.Fields(1).Name = "BCNr"
			ESRInfo.Fields(1).Type = adInteger

			ESRInfo.Fields(2).Name = "BESR"
			ESRInfo.Fields(2).Type = adBoolean
			' ReDim Preserve grows BitDefault by one slot per Boolean column while keeping the
			' names already stored. After the fifth Boolean, VESR5Digit, it holds five entries,
			' indexes 0 to 4. A new Boolean column needs the next index here, in the same pattern.
			ReDim Preserve ESRInfo.BitDefault(0)
			ESRInfo.BitDefault(0) = "BESR"

			ESRInfo.Fields(3).Name = "Company"
			ESRInfo.Fields(3).Type = adInteger

			ESRInfo.Fields(4).Name = "Description"
			ESRInfo.Fields(4).Type = adWChar
			ESRInfo.Fields(4).Len = 50

			ESRInfo.Fields(5).Name = "EnableESR"
			ESRInfo.Fields(5).Type = adBoolean
			ReDim Preserve ESRInfo.BitDefault(1)
			ESRInfo.BitDefault(1) = "EnableESR"

			ESRInfo.Fields(6).Name = "ESR00"
			ESRInfo.Fields(6).Type = adSmallInt

			ESRInfo.Fields(7).Name = "ESR01"
			ESRInfo.Fields(7).Type = adBoolean
			ReDim Preserve ESRInfo.BitDefault(2)
			ESRInfo.BitDefault(2) = "ESR01"

			ESRInfo.Fields(8).Name = "ESR02"
			ESRInfo.Fields(8).Type = adSmallInt

			ESRInfo.Fields(9).Name = "ESR03"
			ESRInfo.Fields(9).Type = adBoolean
			ReDim Preserve ESRInfo.BitDefault(3)
			ESRInfo.BitDefault(3) = "ESR03"

			ESRInfo.Fields(10).Name = "ESR09"
			ESRInfo.Fields(10).Type = adSmallInt

			ESRInfo.Fields(11).Name = "ESR10"
			ESRInfo.Fields(11).Type = adSmallInt

			ESRInfo.Fields(12).Name = "Nr"
			ESRInfo.Fields(12).Type = adInteger
			' Nr sits in the middle of the field list yet is the auto-increment primary key, since
			' an index names its columns independently of their position in Fields.
			ESRInfo.Fields(12).AuotoInc = True

			ESRInfo.Fields(13).Name = "TNNr"
			ESRInfo.Fields(13).Type = adInteger

			ESRInfo.Fields(14).Name = "VESR5Digit"
			ESRInfo.Fields(14).Type = adBoolean
			ReDim Preserve ESRInfo.BitDefault(4)
			ESRInfo.BitDefault(4) = "VESR5Digit"

			ESRInfo.Fields(15).Name = "VESRNr"
			ESRInfo.Fields(15).Type = adWChar
			ESRInfo.Fields(15).Len = 11

			ESRInfo.Fields(16).Name = "ESR11"
			ESRInfo.Fields(16).Type = adSmallInt

			ESRInfo.Fields(17).Name = "ESR12"
			ESRInfo.Fields(17).Type = adSmallInt

			ESRInfo.Indexes(0).Name = "PrimaryKey"
			ESRInfo.Indexes(0).Fields(0).Name = "Nr"
			ESRInfo.Indexes(0).PrimaryKey = True
			
			ESRInfo.Indexes(1).Name = "SecondaryKey"
			ESRInfo.Indexes(1).Fields(0).Name = "Company"
			ESRInfo.Indexes(1).Fields(1).Name = "Description"

			ESRInfo.SetDefault = True
		Catch ex As Exception

		End Try
	End Sub
	
	''' <summary>
	''' Defines Labels with four columns and a three-column primary key ordered CompanyNr, Type,
	''' Code, which is why Indexes(0).Fields has upper bound 2.
	''' </summary>
	Private Sub MakeLabels()
		
		Try
			Labels.Fields = New innGlobal.FieldType(3) {}
			Labels.Indexes = New innGlobal.IndexType(0) {}
			Labels.Indexes(0).Fields = New innGlobal.FieldType(2) {}

			Labels.Name = "Labels"
			Labels.Fields(0).Name = "Code"
			Labels.Fields(0).Type = adWChar
			Labels.Fields(0).Len = 6
			
			Labels.Fields(1).Name = "CompanyNr"
			Labels.Fields(1).Type = adSmallInt

			Labels.Fields(2).Name = "Text"
			Labels.Fields(2).Type = adWChar
			Labels.Fields(2).Len = 250

			Labels.Fields(3).Name = "Type"
			Labels.Fields(3).Type = adWChar
			Labels.Fields(3).Len = 25

			Labels.Indexes(0).Name = "PrimaryKey"
			Labels.Indexes(0).Fields(0).Name = "CompanyNr"
			Labels.Indexes(0).Fields(1).Name = "Type"
			Labels.Indexes(0).Fields(2).Name = "Code"
			Labels.Indexes(0).PrimaryKey = True
			
			Labels.SetDefault = False
		Catch ex As Exception

		End Try
		
	End Sub
	
	''' <summary>
	''' Creates a working table named sNewTable, using the layout chosen by sTable. Each case fills
	''' tempTB first and then passes it to CreateTable with first argument 1. An unknown sTable, or
	''' an exception swallowed by the Catch, returns False.
	''' </summary>
	Public Function CreateTempTable(ByVal sTable As String, ByVal sNewTable As String, Optional ByVal sFields As String = "") As Boolean
		
		Try
			
			Select Case sTable
				
				Case "TempOrderSchedule"
					CreateTempOrderSchedule(sNewTable)
					CreateTempTable = BLLDF.CreateTable(1, tempTB)
				
				Case "TempOrderSchedule1"
					CreateTempOrderSchedule1(sNewTable)
					CreateTempTable = BLLDF.CreateTable(1, tempTB)
					
				' Both the ##-prefixed and the plain key select the same layout. The created
				' table's name still comes from sNewTable.
				Case "##ConfirmDeliveries", "ConfirmDeliveries"
					CreateConfirmDeliveries(sNewTable)
					CreateTempTable = BLLDF.CreateTable(1, tempTB)

			End Select
			
		Catch exx As Exception

		End Try
		
	End Function
	
	''' <summary>
	''' Defines the six-column layout for confirmed deliveries. Only Fields and Name are assigned
	''' here. On Error Resume Next makes any failing assignment continue silently, so the definition
	''' can be incomplete without the caller being told.
	''' </summary>
	Private Sub CreateConfirmDeliveries(ByVal sTable As String)
		On Error Resume Next
		
		tempTB.Fields = New innGlobal.FieldType(5) {}
		
		' The name comes from the caller rather than a fixed string, so separate calls can create
		' differently named tables with this same layout.
		tempTB.Name = sTable
		
		tempTB.Fields(0).Name = "DeliveryDate"
		tempTB.Fields(0).Type = adDate
		
		tempTB.Fields(1).Name = "WorkWeek"
		tempTB.Fields(1).Type = adInteger
		
		tempTB.Fields(2).Name = "Ordnum"
		tempTB.Fields(2).Type = adInteger
		
		tempTB.Fields(3).Name = "Cusname"
		tempTB.Fields(3).Type = adWChar
		tempTB.Fields(3).Len = 50
		
		tempTB.Fields(4).Name = "Artnum"
		tempTB.Fields(4).Type = adWChar
		tempTB.Fields(4).Len = 30
		
		tempTB.Fields(5).Name = "Artnumsup"
		tempTB.Fields(5).Type = adWChar
		tempTB.Fields(5).Len = 30
		
	End Sub
End Class

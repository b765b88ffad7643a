' Defines two company tables, Address Documents and LicFile, as in-memory table definitions and
' asks the database layer held in BLLDF to create them. The constructor stores a database-type
' code and the BLLDF instance. CreateCompanyTable picks a builder by key, runs it to fill the
' matching class-level definition, then passes that definition to BLLDF.CreateTable. GetTableNames
' maps a database number and a table number to a table name.
Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Imports melraNo.innGlobal
Imports melraNo.basGlobal
Imports melraNo.modBLLDatabaseManagement
Imports vallaTro
Imports mivelorDatabaseManagement
Imports fennoNex
Imports quanoNex
Imports fenmeTia
Imports calsaVel
Imports ixleNia

Public Class ctLIC
    Private BLLDF As vallaTro.DatabaseFunctionBL = Nothing

    Private AddressDocuments As melraNo.innGlobal.TableType
    Private LicFile As melraNo.innGlobal.TableType

    Private g_nDatabaseType As Short

    ''' <summary>
    ''' These mirror ADO DataTypeEnum codes, so the Type values written into the field definitions
    ''' are numbers the database layer can map to column types.
    ''' </summary>
    Const adWChar = 130
    Const adDate = 7
    Const adBoolean = 11
    Const adDouble = 5
    Const adSmallInt = 2
    Const adInteger = 3
    Const adLongVarWChar = 203


    ''' <summary>
    ''' If blldf1 is Nothing, CreateCompanyTable's later call fails inside its Try, is traced, and
    ''' returns False.
    ''' </summary>
    Public Sub New(ByVal nDatabaseType As Short, ByVal blldf1 As vallaTro.DatabaseFunctionBL)
        g_nDatabaseType = nDatabaseType
        BLLDF = blldf1
    End Sub


    ''' <summary>
    ''' Returns "" for any pair other than (1,1) and (1,2); for example GetTableNames(1, 2) gives
    ''' "LicFile" and GetTableNames(2, 1) gives "".
    ''' </summary>
    Public Function GetTableNames(ByVal nWhatMDB As Integer, ByVal nWhatTable As Integer) As String
        GetTableNames = ""
        Try
            Select Case nWhatMDB
                Case 1
                    Select Case nWhatTable
                        Case 1 : GetTableNames = "Address Documents"
                        Case 2 : GetTableNames = "LicFile"
                    End Select
            End Select
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' The documents table is selected by the key "MLA006", not by its table name "Address
    ''' Documents"; an unknown key falls to Case Else and returns False, as does any exception,
    ''' which is written to trace output together with the key.
    ''' </summary>
    Public Function CreateCompanyTable(ByVal sTable As String) As Boolean
        Try
            Select Case sTable
                Case "MLA006" '   "Address Documents"
                    Call MakeDocuments()
                    CreateCompanyTable = BLLDF.CreateTable(1, AddressDocuments)

                Case "LicFile"
                    Call MakeLicFile()
                    CreateCompanyTable = BLLDF.CreateTable(1, LicFile)

                Case Else
            End Select

        Catch ex As Exception
            System.Diagnostics.Trace.WriteLine("CreateCompanyTable(" & sTable & "): " & ex.ToString())

        End Try
    End Function

#Region "Create Company DB Tables"
    ''' <summary>
    ''' Builds an 8-column table of documents tied to addresses, keyed on DocNr, with a secondary
    ''' index on AdrsNr for finding the documents of one address.
    ''' </summary>
    Private Sub MakeDocuments()
        ' A failing statement is skipped and the following ones still run, so an error leaves a
        ' partly filled definition rather than stopping the sub.
        On Error Resume Next
        ReDim AddressDocuments.Fields(7)
        ReDim AddressDocuments.Indexes(1)
        ReDim AddressDocuments.Indexes(0).Fields(0)
        ReDim AddressDocuments.Indexes(1).Fields(0)

        AddressDocuments.Name = "Address Documents"

        AddressDocuments.Fields(0).Name = "DocNr"
        AddressDocuments.Fields(0).Type = adInteger

        AddressDocuments.Fields(1).Name = "AdrsNr"
        AddressDocuments.Fields(1).Type = adInteger

        AddressDocuments.Fields(2).Name = "VerNr"
        AddressDocuments.Fields(2).Type = adWChar
        AddressDocuments.Fields(2).Len = 255

        AddressDocuments.Fields(3).Name = "Description"
        AddressDocuments.Fields(3).Type = adWChar
        AddressDocuments.Fields(3).Len = 255

        AddressDocuments.Fields(4).Name = "Remarks"
        ' Remarks uses the long text type, so no Len is set for it, unlike the 255-character text
        ' columns.
        AddressDocuments.Fields(4).Type = adLongVarWChar

        AddressDocuments.Fields(5).Name = "DocName"
        AddressDocuments.Fields(5).Type = adWChar
        AddressDocuments.Fields(5).Len = 255

        AddressDocuments.Fields(6).Name = "DocPath"
        AddressDocuments.Fields(6).Type = adWChar
        AddressDocuments.Fields(6).Len = 255

        AddressDocuments.Fields(7).Name = "DocDate"
        AddressDocuments.Fields(7).Type = adDate

        AddressDocuments.Indexes(0).Name = "PrimaryKey"
        AddressDocuments.Indexes(0).Fields(0).Name = "DocNr"
        AddressDocuments.Indexes(0).PrimaryKey = True

        AddressDocuments.Indexes(1).Name = "AdrsNrKey"
        AddressDocuments.Indexes(1).Fields(0).Name = "AdrsNr"
        AddressDocuments.Indexes(1).PrimaryKey = False

        AddressDocuments.SetDefault = False
    End Sub

    ''' <summary>
    ''' Builds the 23-column license table: address, dealer and option numbers, license name and
    ''' number, update and support date ranges with their flags, three numeric and three text option
    ''' columns, and an allowed-user text.
    ''' </summary>
    Private Sub MakeLicFile()
        On Error Resume Next

        ' Fields(22) gives 23 slots, indices 0 to 22.
        ReDim LicFile.Fields(22)
        ReDim LicFile.Indexes(1)
        ReDim LicFile.Indexes(0).Fields(0)
        ReDim LicFile.Indexes(1).Fields(0)

        LicFile.Name = "LicFile"

        LicFile.Fields(0).Name = "Adrnum"
        LicFile.Fields(0).Type = adInteger

        LicFile.Fields(1).Name = "Dealer"
        LicFile.Fields(1).Type = adInteger

        LicFile.Fields(2).Name = "Options"
        LicFile.Fields(2).Type = adInteger

        LicFile.Fields(3).Name = "Licname"
        LicFile.Fields(3).Type = adWChar
        LicFile.Fields(3).Len = 50

        LicFile.Fields(4).Name = "Licnum"
        LicFile.Fields(4).Type = adInteger

        LicFile.Fields(5).Name = "CDVersion"
        LicFile.Fields(5).Type = adWChar
        LicFile.Fields(5).Len = 6

        LicFile.Fields(6).Name = "Date Entered"
        LicFile.Fields(6).Type = adDate

        LicFile.Fields(7).Name = "Date Updated"
        LicFile.Fields(7).Type = adDate

        LicFile.Fields(8).Name = "Destination"
        LicFile.Fields(8).Type = adWChar
        LicFile.Fields(8).Len = 250

        LicFile.Fields(9).Name = "UpdateDateFrom"
        LicFile.Fields(9).Type = adDate

        LicFile.Fields(10).Name = "UpdateDateTo"
        LicFile.Fields(10).Type = adDate

        LicFile.Fields(11).Name = "SupportDateFrom"
        LicFile.Fields(11).Type = adDate

        LicFile.Fields(12).Name = "SupportDateTo"
        LicFile.Fields(12).Type = adDate

        LicFile.Fields(13).Name = "UpdateFlag"
        LicFile.Fields(13).Type = adBoolean
        ' BitDefault names the boolean columns that get a default; UpdateFlag and SupportFlag take
        ' slots 0 and 1.
        LicFile.BitDefault(0) = "UpdateFlag"

        LicFile.Fields(14).Name = "SupportFlag"
        LicFile.Fields(14).Type = adBoolean
        LicFile.BitDefault(1) = "SupportFlag"

        LicFile.Fields(15).Name = "Date"
        LicFile.Fields(15).Type = adDate

        LicFile.Fields(16).Name = "Option1"
        LicFile.Fields(16).Type = adInteger

        LicFile.Fields(17).Name = "Option2"
        LicFile.Fields(17).Type = adInteger

        LicFile.Fields(18).Name = "Option3"
        LicFile.Fields(18).Type = adInteger

        LicFile.Fields(19).Name = "Option1AAA"
        LicFile.Fields(19).Type = adWChar
        LicFile.Fields(19).Len = 250

        LicFile.Fields(20).Name = "Option2AAA"
        LicFile.Fields(20).Type = adWChar
        LicFile.Fields(20).Len = 250

        LicFile.Fields(21).Name = "Option3AAA"
        LicFile.Fields(21).Type = adWChar
        LicFile.Fields(21).Len = 250

        LicFile.Fields(22).Name = "AllowedUser"
        LicFile.Fields(22).Type = adWChar
        LicFile.Fields(22).Len = 6

    End Sub

#End Region

End Class

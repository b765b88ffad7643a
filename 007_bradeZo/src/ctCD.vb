' Builds in-memory schema descriptions for three tables (a license table, an address-documents
' table and an item-to-license link table) and passes them to a DatabaseFunctionBL for creation. A
' caller first turns a database number and a table number into a table name with GetTableNames,
' then passes that name to CreateCompanyTable. CreateCompanyTable fills the matching TableType
' field through one of the Make routines and calls CreateTable. The three TableType fields are
' shared state, rebuilt by ReDim on every request. Column types are given as the numeric constants
' declared below.
Imports vallaTro
Imports melraNo.innGlobal

Public Class ctCD
    ''' <summary>
    ''' Set only by the constructor. CreateCompanyTable dereferences it, so if Nothing was passed
    ''' the exception is swallowed and the call returns False.
    ''' </summary>
    Private BLLDF As DatabaseFunctionBL = Nothing
    Private g_nDatabaseType As Short
    ''' <summary>
    ''' Each description is rebuilt only when its table is requested. ReDim without Preserve
    ''' discards any fields and indexes left from an earlier call.
    ''' </summary>
    Private LicFile As TableType
    Private AddressDocuments As TableType
    Private ItemLicLink As TableType

    ''' <summary>
    ''' These values match the ADO DataTypeEnum codes, for example 130 for a fixed-length Unicode
    ''' string and 203 for long Unicode text. The Make routines store them in each field's Type.
    ''' </summary>
    Const adWChar As Integer = 130
    Const adDate As Integer = 7
    Const adBoolean As Integer = 11
    Const adDouble As Integer = 5
    Const adSmallInt As Integer = 2
    Const adInteger As Integer = 3
    Const adLongVarWChar As Integer = 203
    Public Sub New(ByVal nDatabaseType As Short, ByVal blldf1 As DatabaseFunctionBL)
        g_nDatabaseType = nDatabaseType
        BLLDF = blldf1
    End Sub

    ''' <summary>
    ''' Only nWhatMDB = 1 produces names, for tables 1 to 3. For example, (1, 2) gives "Address
    ''' Documents", while (2, 1) or (1, 4) falls through both Selects and returns "". The returned
    ''' strings must match the Case labels in CreateCompanyTable exactly, including the space in
    ''' "Address Documents".
    ''' </summary>
    Public Function GetTableNames(ByVal nWhatMDB As Integer, ByVal nWhatTable As Integer) As String

        GetTableNames = ""

        Try
            Select Case nWhatMDB
                Case 1 'MIVELOR
                    Select Case nWhatTable

                        Case 1
                            GetTableNames = "LicFile"
                        Case 2
                            GetTableNames = "Address Documents"
                        Case 3
                            GetTableNames = "ItemLicLink"
                    End Select
            End Select

        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' An unrecognised name matches no Case, so the function ends without Return and yields the
    ''' Boolean default False. An exception from a Make routine or from CreateTable is caught and
    ''' also yields False. On a match, the result is whatever CreateTable reports.
    ''' </summary>
    Public Function CreateCompanyTable(ByVal sTable As String) As Boolean

        Try

            Select Case sTable
                Case "LicFile"
                    MakeLicFile()
                    Return BLLDF.CreateTable(1, LicFile)
                Case "Address Documents"
                    MakeDocuments()
                    Return BLLDF.CreateTable(1, AddressDocuments)
                Case "ItemLicLink"
                    MakeItemLink()
                    Return BLLDF.CreateTable(1, ItemLicLink)
            End Select

        Catch ex As Exception

        End Try

    End Function

    Private Sub MakeItemLink()

        Try

            ' ReDim upper bounds are inclusive, so Fields(3) holds four columns (0 to 3) and
            ' Indexes(0) holds one index. Indexes(0) must be dimensioned before its own Fields
            ' array, because that nested array belongs to the element just created.
            ReDim ItemLicLink.Fields(3)
            ReDim ItemLicLink.Indexes(0)
            ReDim ItemLicLink.Indexes(0).Fields(0)

            ItemLicLink.Name = "ItemLicLink"

            ItemLicLink.Fields(0).Name = "Nr"
            ItemLicLink.Fields(0).Type = adInteger
            ' Nr is flagged as auto-incrementing and is the only key column, so rows can be
            ' inserted without supplying it.
            ItemLicLink.Fields(0).AuotoInc = True

            ItemLicLink.Fields(1).Name = "Description"
            ItemLicLink.Fields(1).Type = adWChar
            ' Len is set only on adWChar columns. Integer, date, boolean, double and long-text
            ' columns leave it unset.
            ItemLicLink.Fields(1).Len = 100

            ItemLicLink.Fields(2).Name = "ItemNo"
            ItemLicLink.Fields(2).Type = adWChar
            ItemLicLink.Fields(2).Len = 100

            ItemLicLink.Fields(3).Name = "LicTag"
            ItemLicLink.Fields(3).Type = adInteger

            ItemLicLink.Indexes(0).Name = "PrimaryKey"
            ItemLicLink.Indexes(0).Fields(0).Name = "Nr"

            ItemLicLink.SetDefault = False

        Catch ex As Exception

        End Try

    End Sub

    Private Sub MakeDocuments()
        ' With On Error Resume Next, any failing assignment is skipped and execution continues.
        ' The method therefore always returns, and CreateTable receives whatever parts of the
        ' description were filled in.
        On Error Resume Next
        ' Eight columns (0 to 7) and two indexes (0 to 1), each index covering one column.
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
        ' Remarks uses the long-text type and therefore has no Len, unlike the 255-character
        ' columns around it.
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
        ' Only DocNr is marked as primary key. The second index on AdrsNr is flagged False.
        AddressDocuments.Indexes(0).PrimaryKey = True

        AddressDocuments.Indexes(1).Name = "AdrsNrKey"
        AddressDocuments.Indexes(1).Fields(0).Name = "AdrsNr"
        AddressDocuments.Indexes(1).PrimaryKey = False

        AddressDocuments.SetDefault = False

    End Sub


    Private Sub MakeLicFile()
        On Error Resume Next
        ' 31 columns (0 to 30), two indexes and two BitDefault entries. BitDefault must have
        ' exactly as many slots as the boolean columns named in it.
        ReDim LicFile.Fields(30)
        ReDim LicFile.Indexes(1)
        ReDim LicFile.BitDefault(1)
        ReDim LicFile.Indexes(0).Fields(0)
        ReDim LicFile.Indexes(1).Fields(0)

        LicFile.Name = "LicFile"

        LicFile.Fields(0).Name = "Adrnum"
        LicFile.Fields(0).Type = adInteger
        LicFile.Fields(0).AuotoInc = True
        LicFile.Fields(1).Name = "DealerNr"
        LicFile.Fields(1).Type = adInteger
        LicFile.Fields(2).Name = "CompanyNr"
        LicFile.Fields(2).Type = adInteger

        LicFile.Fields(3).Name = "Dealer"
        LicFile.Fields(3).Type = adWChar
        LicFile.Fields(3).Len = 50

        LicFile.Fields(4).Name = "Address"
        LicFile.Fields(4).Type = adWChar
        LicFile.Fields(4).Len = 30

        LicFile.Fields(5).Name = "Country"
        LicFile.Fields(5).Type = adWChar
        LicFile.Fields(5).Len = 30

        LicFile.Fields(6).Name = "Options"
        LicFile.Fields(6).Type = adInteger

        LicFile.Fields(7).Name = "Option1"
        LicFile.Fields(7).Type = adInteger

        LicFile.Fields(8).Name = "Option2"
        LicFile.Fields(8).Type = adInteger


        LicFile.Fields(9).Name = "Option3"
        LicFile.Fields(9).Type = adDouble


        LicFile.Fields(10).Name = "Licname"
        LicFile.Fields(10).Type = adWChar
        LicFile.Fields(10).Len = 50

        LicFile.Fields(11).Name = "AllowedUser"
        LicFile.Fields(11).Type = adWChar
        LicFile.Fields(11).Len = 6

        LicFile.Fields(12).Name = "DemoCDPath"
        LicFile.Fields(12).Type = adWChar
        LicFile.Fields(12).Len = 50
        LicFile.Fields(13).Name = "InstallationAgree1"
        LicFile.Fields(13).Type = adWChar
        LicFile.Fields(13).Len = 50
        LicFile.Fields(14).Name = "InstallationAgree2"
        LicFile.Fields(14).Type = adWChar
        LicFile.Fields(14).Len = 50
        LicFile.Fields(15).Name = "InstallationAgree3"
        LicFile.Fields(15).Type = adWChar
        LicFile.Fields(15).Len = 50
        LicFile.Fields(16).Name = "Licnum"
        LicFile.Fields(16).Type = adInteger
        LicFile.Fields(17).Name = "CDVersion"
        LicFile.Fields(17).Type = adWChar
        LicFile.Fields(17).Len = 6
        LicFile.Fields(18).Name = "Date Entered"
        LicFile.Fields(18).Type = adDate
        LicFile.Fields(19).Name = "Date Updated"
        LicFile.Fields(19).Type = adDate
        LicFile.Fields(20).Name = "Destination"
        LicFile.Fields(20).Type = adWChar
        LicFile.Fields(20).Len = 250
        LicFile.Fields(21).Name = "UpdateDateFrom"
        LicFile.Fields(21).Type = adDate
        LicFile.Fields(22).Name = "UpdateDateTo"
        LicFile.Fields(22).Type = adDate
        LicFile.Fields(23).Name = "SupportDateFrom"
        LicFile.Fields(23).Type = adDate
        LicFile.Fields(24).Name = "SupportDateTo"
        LicFile.Fields(24).Type = adDate
        LicFile.Fields(25).Name = "UpdateFlag"
        LicFile.Fields(25).Type = adBoolean
        ' BitDefault refers to boolean columns by name, so each entry must equal the Name given to
        ' Fields(25) or Fields(26). Adding another flag column also requires enlarging the ReDim
        ' above. Otherwise the assignment is out of range, and On Error Resume Next silently skips
        ' it.
        LicFile.BitDefault(0) = "UpdateFlag"
        LicFile.Fields(26).Name = "SupportFlag"
        LicFile.Fields(26).Type = adBoolean
        LicFile.BitDefault(1) = "SupportFlag"

        LicFile.Fields(27).Name = "Date"
        LicFile.Fields(27).Type = adDate
        LicFile.Fields(28).Name = "Option1AAA"
        LicFile.Fields(28).Type = adWChar
        LicFile.Fields(28).Len = 250


        LicFile.Fields(29).Name = "Option2AAA"
        LicFile.Fields(29).Type = adWChar
        LicFile.Fields(29).Len = 250

        LicFile.Fields(30).Name = "Option3AAA"
        LicFile.Fields(30).Type = adWChar
        LicFile.Fields(30).Len = 250



        LicFile.Indexes(0).Name = "PrimaryKey"
        LicFile.Indexes(0).Fields(0).Name = "Adrnum"
        LicFile.Indexes(0).PrimaryKey = False

        ' The second index covers DealerNr alone. Like index 0, it is not flagged as primary key.
        LicFile.Indexes(1).Name = "CodeDealerNr"
        LicFile.Indexes(1).Fields(0).Name = "DealerNr"
        LicFile.Indexes(1).PrimaryKey = False

        LicFile.SetDefault = False

    End Sub
End Class

' Brings an existing CRM database schema up to the layout expected by build steps 34 to 47, one
' method per step. Each method reads the cached column metadata in dtColumns (rows with
' TABLE_NAME, COLUMN_NAME and CHARACTER_MAXIMUM_LENGTH) and decides whether its change is still
' missing. Only then does it send an ALTER TABLE through BLLDF.ExecuteSQL on connection 1. It uses
' Access syntax when g_nDatabaseType is 0 and bracketed T-SQL types otherwise. CheckTblStruc41
' instead seeds rows into Report Names and Language Codes. Each method returns True once its
' checks and statements complete; an exception swallowed by the empty Catch leaves the result
' False, and so does a missing MLOBJ01 table in CheckTblStruc47.
Option Strict Off
Option Explicit On

Imports melraNo.innGlobal
Imports quanoNex

Partial Public Class ctsCRM

    '*******************************************************************************
    'Function: CheckTblStruc47
    '
    'FunktionsTyp: Boolean
    'Parameter: --
    '
    'Beschreibung: Benötigt für Adressverbindung -->
    '              Alle Änderungen an den Tabellen beziehen sich immer auf
    '              die entsprechende Version (BuildNumber) in DBVersion!
    '
    'Zuletzt geändert: 25.11.2010
    '*******************************************************************************
    Public Function CheckTblStruc47() As Boolean
        ' Adds an integer LinkAdrnum column to MLOBJ01 when the column metadata has no such
        ' column; a schema whose metadata lacks MLOBJ01 entirely is left untouched.
        Try
            Dim brows() As DataRow


            'Wenn es die Tabellen nicht gibt, dann wird diese Funktion nie ausgeführt...
            brows = dtColumns.Select("TABLE_NAME = 'MLOBJ01'")
            ' With no MLOBJ01 rows in dtColumns the function exits before any assignment, so it
            ' returns the Boolean default False, the same result a caught exception gives.
            If brows.Length <= 0 Then
                Exit Function
            End If

            ' Set explicitly so that any exception from here on, caught by the empty Catch, yields
            ' False.
            CheckTblStruc47 = False

            'ggf Ergänzungen von Tabellenfeldwerten
            Dim sVersion As String = "47"
            Dim sNewFieldName As String
            Dim sSQLAlter As String
            Dim sTable As String = "MLOBJ01"
            Dim bCreateNewField As Boolean

            '----------------------------------------------------------------------------
            'LinkAdrnum aus MLOBJ01 entfernen und in die Objekte verknuepfungstabelle einfuegen
            brows = dtColumns.Select("TABLE_NAME = 'MLOBJ01' AND COLUMN_NAME = 'LinkAdrnum'")
            ' bCreateNewField starts as False, the Boolean default, so it turns True only when the
            ' metadata holds no LinkAdrnum row for MLOBJ01.
            If (brows.Length <= 0) Then bCreateNewField = True

            If (bCreateNewField) Then
                sNewFieldName = "LinkAdrnum"
                ' g_nDatabaseType 0 selects the Access form, which needs the COLUMN keyword and
                ' uses LONG; any other value takes the T-SQL form with [int]. Both give a 32-bit
                ' integer column.
                If g_nDatabaseType = 0 Then 'MSAccess
                    sSQLAlter = "ALTER TABLE MLOBJ01 ADD COLUMN LinkAdrnum LONG;"
                Else
                    sSQLAlter = "ALTER TABLE MLOBJ01 ADD LinkAdrnum [int];"
                End If

                ' A failing ALTER throws into the Catch, so the True assignment below is skipped
                ' and the caller sees False.
                BLLDF.ExecuteSQL(1, sSQLAlter)
            End If

            ' Reached only when the ALTER either succeeded or was not needed; dtColumns is not
            ' updated here, so it still lacks the new column.
            CheckTblStruc47 = True
            Exit Function

        Catch ex As Exception

        End Try
    End Function

    '*******************************************************************************
    'Function: CheckTblStruc45
    '
    'FunktionsTyp: Boolean
    'Parameter: --
    '
    'Beschreibung: Benötigt für Adressen vergleich -->
    '              Alle Änderungen an den Tabellen beziehen sich immer auf
    '              die entsprechende Version (BuildNumber) in DBVersion!
    '
    'Zuletzt geändert: 20.01.2009
    '*******************************************************************************
    Public Function CheckTblStruc45() As Boolean
        ' Adds three integer columns, Financial, Qualification and Diseases, to MLA001 as one
        ' group. Only Financial is looked up: its absence means all three are added, and its
        ' presence skips all three.
        Try
            CheckTblStruc45 = False

            'ggf Ergänzungen von Tabellenfeldwerten
            Dim sVersion As String = "45"
            Dim sNewFieldName As String
            Dim sSQLAlter As String
            Dim sTable As String = "MLA001"
            Dim bCreateNewField As Boolean
            Dim brows() As DataRow


            '----------------------------------------------------------------------------
            'Kundendaten auch fuer Firmen
            brows = dtColumns.Select("TABLE_NAME = 'MLA001' AND COLUMN_NAME = 'Financial'")
            ' Default False until the lookup finds no Financial row.
            If (brows.Length <= 0) Then bCreateNewField = True

            If (bCreateNewField) Then
                sNewFieldName = "Financial"
                If g_nDatabaseType = 0 Then 'MSAccess
                    sSQLAlter = "ALTER TABLE MLA001 ADD COLUMN Financial LONG;"
                Else
                    sSQLAlter = "ALTER TABLE MLA001 ADD Financial [int];"
                End If

                ' The three statements run in order; if one throws, the later ones are never sent,
                ' the earlier columns stay in place and the function returns False.
                Call BLLDF.ExecuteSQL(1, sSQLAlter)
                sNewFieldName = "Qualification"
                If g_nDatabaseType = 0 Then 'MSAccess
                    sSQLAlter = "ALTER TABLE MLA001 ADD COLUMN Qualification LONG;"
                Else
                    sSQLAlter = "ALTER TABLE MLA001 ADD Qualification [int];"
                End If

                Call BLLDF.ExecuteSQL(1, sSQLAlter)
                sNewFieldName = "Diseases"
                If g_nDatabaseType = 0 Then 'MSAccess
                    sSQLAlter = "ALTER TABLE MLA001 ADD COLUMN Diseases LONG;"
                Else
                    sSQLAlter = "ALTER TABLE MLA001 ADD Diseases [int];"
                End If

                Call BLLDF.ExecuteSQL(1, sSQLAlter)
            End If

            ' Reached only after all three ALTERs succeeded or none was needed.
            CheckTblStruc45 = True
            Exit Function

        Catch ex As Exception

        End Try
    End Function

    '*******************************************************************************
    'Function: CheckTblStruc44
    '
    'FunktionsTyp: Boolean
    'Parameter: --
    '
    'Beschreibung: Benötigt für Adressen vergleich -->
    '              Alle Änderungen an den Tabellen beziehen sich immer auf
    '              die entsprechende Version (BuildNumber) in DBVersion!
    '
    'Zuletzt geändert: 20.01.2009
    '*******************************************************************************
    Public Function CheckTblStruc44() As Boolean
        ' Adds a 100-character text column Bonus to MLA001 when the metadata has no such column.
        Try
            CheckTblStruc44 = False

            'ggf Ergänzungen von Tabellenfeldwerten
            Dim sVersion As String = "44"
            Dim sNewFieldName As String
            Dim sSQLAlter As String
            Dim sTable As String = "MLA001"
            Dim brows() As DataRow
            Dim bCreateNewField As Boolean

            '----------------------------------------------------------------------------
            'Kundendaten auch fuer Firmen
            brows = dtColumns.Select("TABLE_NAME = 'MLA001' AND COLUMN_NAME = 'Bonus'")
            If (brows.Length <= 0) Then bCreateNewField = True

            If (bCreateNewField) Then
                sNewFieldName = "Bonus"
                ' Access uses TEXT (100) and the other dialect nvarchar (100); either way values
                ' are capped at 100 characters.
                If g_nDatabaseType = 0 Then 'MSAccess
                    sSQLAlter = "ALTER TABLE MLA001 ADD COLUMN Bonus TEXT (100);"
                Else
                    sSQLAlter = "ALTER TABLE MLA001 ADD Bonus [nvarchar] (100);"
                End If

                Call BLLDF.ExecuteSQL(1, sSQLAlter)
            End If

            ' Reached only when the ALTER succeeded or the column already existed.
            CheckTblStruc44 = True
            Exit Function

        Catch ex As Exception

        End Try
    End Function

    '*******************************************************************************
    'Function: CheckTblStruc43
    '
    'FunktionsTyp: Boolean
    'Parameter: --
    '
    'Beschreibung: Benötigt für Benutzerdefinierte Felder -->
    '              Alle Änderungen an den Tabellen beziehen sich immer auf
    '              die entsprechende Version (BuildNumber) in DBVersion!
    '
    'Zuletzt geändert: 20.01.2009
    '*******************************************************************************
    Public Function CheckTblStruc43() As Boolean
        ' Adds nineteen user-defined columns to MLA002: Acodate6 to Acodate16 as date/time,
        ' Acocheck6 to Acocheck10 as bit flags and Aconumfield6 to Aconumfield8 as integers. Only
        ' Acodate6 is checked, so it stands for the whole group; if it exists, none of the other
        ' eighteen is looked up or added.
        Try
            CheckTblStruc43 = False

            'ggf Ergänzungen von Tabellenfeldwerten
            Dim sVersion As String = "43"
            Dim sNewFieldName As String
            Dim sSQLAlter As String
            Dim sTable As String = "MLA002"
            Dim brows() As DataRow
            Dim bCreateNewField As Boolean

            '----------------------------------------------------------------------------
            'Anwender definiertes Feld --> Datum
            brows = dtColumns.Select("TABLE_NAME = 'MLA002' AND COLUMN_NAME = 'Acodate6'")
            ' bCreateNewField stays at its default False unless Acodate6 is absent from the
            ' metadata.
            If (brows.Length <= 0) Then bCreateNewField = True

            If (bCreateNewField) Then
                sNewFieldName = "Acodate6"
                If g_nDatabaseType = 0 Then 'MSAccess
                    ' No DEFAULT is given for the date columns in either dialect, so existing rows
                    ' receive no date value.
                    sSQLAlter = "ALTER TABLE MLA002 ADD COLUMN Acodate6 DATETIME;"
                Else
                    sSQLAlter = "ALTER TABLE MLA002 ADD Acodate6 [datetime];"
                End If

                ' Each ExecuteSQL call is a separate statement. A throw from any of them ends the
                ' group at that point, keeps the columns already added and returns False.
                Call BLLDF.ExecuteSQL(1, sSQLAlter)
                sNewFieldName = "Acodate7"
                If g_nDatabaseType = 0 Then 'MSAccess
                    sSQLAlter = "ALTER TABLE MLA002 ADD COLUMN Acodate7 DATETIME;"
                Else
                    sSQLAlter = "ALTER TABLE MLA002 ADD Acodate7 [datetime];"
                End If

                Call BLLDF.ExecuteSQL(1, sSQLAlter)
                sNewFieldName = "Acodate8"
                If g_nDatabaseType = 0 Then 'MSAccess
                    sSQLAlter = "ALTER TABLE MLA002 ADD COLUMN Acodate8 DATETIME;"
                Else
                    sSQLAlter = "ALTER TABLE MLA002 ADD Acodate8 [datetime];"
                End If

                Call BLLDF.ExecuteSQL(1, sSQLAlter)
                sNewFieldName = "Acodate9"
                If g_nDatabaseType = 0 Then 'MSAccess
                    sSQLAlter = "ALTER TABLE MLA002 ADD COLUMN Acodate9 DATETIME;"
                Else
                    sSQLAlter = "ALTER TABLE MLA002 ADD Acodate9 [datetime];"
                End If

                Call BLLDF.ExecuteSQL(1, sSQLAlter)
                sNewFieldName = "Acodate10"
                If g_nDatabaseType = 0 Then 'MSAccess
                    sSQLAlter = "ALTER TABLE MLA002 ADD COLUMN Acodate10 DATETIME;"
                Else
                    sSQLAlter = "ALTER TABLE MLA002 ADD Acodate10 [datetime];"
                End If

                Call BLLDF.ExecuteSQL(1, sSQLAlter)
                sNewFieldName = "Acodate11"
                If g_nDatabaseType = 0 Then 'MSAccess
                    sSQLAlter = "ALTER TABLE MLA002 ADD COLUMN Acodate11 DATETIME;"
                Else
                    sSQLAlter = "ALTER TABLE MLA002 ADD Acodate11 [datetime];"
                End If

                Call BLLDF.ExecuteSQL(1, sSQLAlter)
                sNewFieldName = "Acodate12"
                If g_nDatabaseType = 0 Then 'MSAccess
                    sSQLAlter = "ALTER TABLE MLA002 ADD COLUMN Acodate12 DATETIME;"
                Else
                    sSQLAlter = "ALTER TABLE MLA002 ADD Acodate12 [datetime];"
                End If

                Call BLLDF.ExecuteSQL(1, sSQLAlter)
                sNewFieldName = "Acodate13"
                If g_nDatabaseType = 0 Then 'MSAccess
                    sSQLAlter = "ALTER TABLE MLA002 ADD COLUMN Acodate13 DATETIME;"
                Else
                    sSQLAlter = "ALTER TABLE MLA002 ADD Acodate13 [datetime];"
                End If

                Call BLLDF.ExecuteSQL(1, sSQLAlter)
                sNewFieldName = "Acodate14"
                If g_nDatabaseType = 0 Then 'MSAccess
                    sSQLAlter = "ALTER TABLE MLA002 ADD COLUMN Acodate14 DATETIME;"
                Else
                    sSQLAlter = "ALTER TABLE MLA002 ADD Acodate14 [datetime];"
                End If

                Call BLLDF.ExecuteSQL(1, sSQLAlter)
                sNewFieldName = "Acodate15"
                If g_nDatabaseType = 0 Then 'MSAccess
                    sSQLAlter = "ALTER TABLE MLA002 ADD COLUMN Acodate15 DATETIME;"
                Else
                    sSQLAlter = "ALTER TABLE MLA002 ADD Acodate15 [datetime];"
                End If

                Call BLLDF.ExecuteSQL(1, sSQLAlter)
                sNewFieldName = "Acodate16"
                If g_nDatabaseType = 0 Then 'MSAccess
                    sSQLAlter = "ALTER TABLE MLA002 ADD COLUMN Acodate16 DATETIME;"
                Else
                    sSQLAlter = "ALTER TABLE MLA002 ADD Acodate16 [datetime];"
                End If

                Call BLLDF.ExecuteSQL(1, sSQLAlter)
                '----------------------------------------------------------------------------
                'Anwender definiertes Feld --> Check
                sNewFieldName = "Acocheck6"
                ' The Access form declares the flag nullable with default 0. The T-SQL form is NOT
                ' NULL DEFAULT 0, which makes SQL Server write 0 into every existing row as the
                ' column is added.
                If g_nDatabaseType = 0 Then 'MSAccess
                    sSQLAlter = "ALTER TABLE MLA002 ADD COLUMN Acocheck6 BIT DEFAULT 0 NULL;"
                Else
                    sSQLAlter = "ALTER TABLE MLA002 ADD Acocheck6 [BIT] NOT NULL DEFAULT 0;"
                End If

                Call BLLDF.ExecuteSQL(1, sSQLAlter)
                sNewFieldName = "Acocheck7"
                If g_nDatabaseType = 0 Then 'MSAccess
                    sSQLAlter = "ALTER TABLE MLA002 ADD COLUMN Acocheck7 BIT DEFAULT 0 NULL;"
                Else
                    sSQLAlter = "ALTER TABLE MLA002 ADD Acocheck7 [BIT] NOT NULL DEFAULT 0;"
                End If

                Call BLLDF.ExecuteSQL(1, sSQLAlter)
                sNewFieldName = "Acocheck8"
                If g_nDatabaseType = 0 Then 'MSAccess
                    sSQLAlter = "ALTER TABLE MLA002 ADD COLUMN Acocheck8 BIT DEFAULT 0 NULL;"
                Else
                    sSQLAlter = "ALTER TABLE MLA002 ADD Acocheck8 [BIT] NOT NULL DEFAULT 0;"
                End If

                Call BLLDF.ExecuteSQL(1, sSQLAlter)
                sNewFieldName = "Acocheck9"
                If g_nDatabaseType = 0 Then 'MSAccess
                    sSQLAlter = "ALTER TABLE MLA002 ADD COLUMN Acocheck9 BIT DEFAULT 0 NULL;"
                Else
                    sSQLAlter = "ALTER TABLE MLA002 ADD Acocheck9 [BIT] NOT NULL DEFAULT 0;"
                End If

                Call BLLDF.ExecuteSQL(1, sSQLAlter)
                sNewFieldName = "Acocheck10"
                If g_nDatabaseType = 0 Then 'MSAccess
                    sSQLAlter = "ALTER TABLE MLA002 ADD COLUMN Acocheck10 BIT DEFAULT 0 NULL;"
                Else
                    sSQLAlter = "ALTER TABLE MLA002 ADD Acocheck10 [BIT] NOT NULL DEFAULT 0;"
                End If

                Call BLLDF.ExecuteSQL(1, sSQLAlter)
                '----------------------------------------------------------------------------
                'Anwender definiertes Feld --> Nummer
                sNewFieldName = "Aconumfield6"
                ' LONG in Access and [int] in T-SQL, the same integer mapping as the other numeric
                ' columns here.
                If g_nDatabaseType = 0 Then 'MSAccess
                    sSQLAlter = "ALTER TABLE MLA002 ADD COLUMN Aconumfield6 LONG;"
                Else
                    sSQLAlter = "ALTER TABLE MLA002 ADD Aconumfield6 [int];"
                End If

                Call BLLDF.ExecuteSQL(1, sSQLAlter)
                sNewFieldName = "Aconumfield7"
                If g_nDatabaseType = 0 Then 'MSAccess
                    sSQLAlter = "ALTER TABLE MLA002 ADD COLUMN Aconumfield7 LONG;"
                Else
                    sSQLAlter = "ALTER TABLE MLA002 ADD Aconumfield7 [int];"
                End If

                Call BLLDF.ExecuteSQL(1, sSQLAlter)
                sNewFieldName = "Aconumfield8"
                If g_nDatabaseType = 0 Then 'MSAccess
                    sSQLAlter = "ALTER TABLE MLA002 ADD COLUMN Aconumfield8 LONG;"
                Else
                    sSQLAlter = "ALTER TABLE MLA002 ADD Aconumfield8 [int];"
                End If

                Call BLLDF.ExecuteSQL(1, sSQLAlter)
            End If

            ' Reached only after all nineteen ALTERs succeeded or the group was skipped.
            CheckTblStruc43 = True
            Exit Function

        Catch ex As Exception

        End Try
    End Function

    '*******************************************************************************
    'Function: CheckTblStruc42
    '
    'FunktionsTyp: Boolean
    'Parameter: --
    '
    'Beschreibung: Benötigt für Benutzerdefinierte Felder -->
    '              Alle Änderungen an den Tabellen beziehen sich immer auf
    '              die entsprechende Version (BuildNumber) in DBVersion!
    '
    'Zuletzt geändert: 09.01.2009
    '*******************************************************************************
    Public Function CheckTblStruc42() As Boolean
        ' Widens MLA001.Adrname to 50 characters when its recorded maximum length is below 50. A
        ' longer column is never narrowed, because the check only tests for lengths under 50.
        Try
            CheckTblStruc42 = False

            'ggf Ergänzungen von Tabellenfeldwerten
            Dim sVersion As String = "42"
            Dim sNewFieldName As String
            Dim sSQLAlter As String
            Dim sTable As String = "MLA001"
            Dim brows() As DataRow
            Dim lLength As Long
            Dim bCreateNewField As Boolean

            '----------------------------------------------------------------------------
            brows = dtColumns.Select("TABLE_NAME = 'MLA001' AND COLUMN_NAME = 'Adrname'")
            ' The ! operator reads the CHARACTER_MAXIMUM_LENGTH field of the first matching row.
            ' With Option Strict Off it is converted to Long implicitly, and a DBNull there fails
            ' that conversion and ends in the Catch.
            If (brows.Length > 0) Then
                lLength = brows(0)!CHARACTER_MAXIMUM_LENGTH
            End If

            ' For example, a recorded length of 30 gives 30 < 50, so the column is altered to 50,
            ' while a length of 50 or 100 leaves it as is. When no Adrname row exists, lLength
            ' stays 0 and the ALTER is still attempted.
            If (lLength < 50) Then
                bCreateNewField = True
            End If

            If (bCreateNewField) Then
                sNewFieldName = "Dummy"
                If g_nDatabaseType = 0 Then 'MSAccess
                    ' ALTER COLUMN changes the type of the existing column in place: TEXT(50) for
                    ' Access, nvarchar(50) otherwise.
                    sSQLAlter = "ALTER TABLE MLA001 ALTER COLUMN Adrname TEXT(50);"
                Else
                    sSQLAlter = "ALTER TABLE MLA001 ALTER COLUMN Adrname [nvarchar](50);"
                End If

                ' After this call dtColumns still reports the old length for Adrname.
                Call BLLDF.ExecuteSQL(1, sSQLAlter)
            End If

            CheckTblStruc42 = True
            Exit Function

        Catch ex As Exception

        End Try
    End Function

    '*******************************************************************************
    'Function: CheckTblStruc41
    '
    'FunktionsTyp: Boolean
    'Parameter:
    '
    'Beschreibung: Siehe CheckTblStruc
    '
    'Resourcen benötigt: --
    '
    'Created: 02.01.06
    '*******************************************************************************
    Private Function CheckTblStruc41() As Boolean
        ' Seeds lookup rows rather than changing columns. It adds nine report definitions for
        ' module 2 to Report Names and three entries to Language Codes. Each row is inserted only
        ' when a query finds no match, so a rerun after a complete pass adds nothing.
        Dim sSQL As String
        Dim sVersion As String
        Dim rsb As DataView
        Dim lRet As Integer
        Dim sTableNames() As String
        Dim sName() As String
        Dim i As Integer

        Try
            CheckTblStruc41 = False

            rsb = New DataView
            sVersion = "41"
            Dim sTable As String = "Report Names"

            'Sicherstellen, dass die für die Listen verwendeten Namen bei allen Benutzern korrekt sind!
            'Questions Dateinamen Strings in CRMDESIGNER in Table Reports Files != Report Names lt. .inw
            sTableNames = New String(9) {Nothing, "ADDRESS.LST", "CONTACT.LST", "ADDRESS.LBL", "CONTACT.LBL", "ADRS.CRD",
                                         "CONTACT.CRD", "CUSTOMER.CRD", "SUPPLIER.CRD", "DOCUMENT.LST"}
            ' sName and sTableNames are parallel arrays indexed by report number. Slot 0 is
            ' Nothing so that report i takes its display name from sName(i) and its file name from
            ' sTableNames(i); for example, report 3 gets "Adresstikette" and "ADDRESS.LBL".
            sName = New String(9) {Nothing, "Adressliste", "Kontaktpers.liste", "Adresstikette", "Kontaktpers.etikette", _
                                   "Adresskarte", "Kontaktpers.karte", "Adresskarte mit Kundeninfos", _
                                   "Adresskarte mit Lieferanteinf", "Dokument Liste"}

            For i = 1 To 9
                ' i is concatenated unquoted, so Report is compared as a number, and Module is
                ' fixed at 2 for every lookup.
                sSQL = "SELECT * FROM [Report Names] WHERE [Report Names].[Module] = 2 AND Report = " & i & ""
                rsb = BLLDF.ExecuteDataTable(1, sSQL).DefaultView

                ' lRet is 0 when the report row already exists and -1 when it does not; only the
                ' -1 case leads to an insert.
                If rsb.Count > 0 Then
                    lRet = 0
                Else
                    lRet = -1
                End If

                If Not (lRet = 0) Then
                    ' A fresh CreateutField is built for each insert from the current database
                    ' type and the "MM/dd/yyyy" date format. It collects name and value pairs
                    ' through SetSQLFields, with each value passed as a string followed by a type
                    ' code.
                    Dim clsAF As New CreateutField(g_nDatabaseType, "MM/dd/yyyy")
                    ' bCheckTblStruc is class-level state, set to True only while a missing report
                    ' row is being built and inserted.
                    bCheckTblStruc = True

                    clsAF.SetSQLFields("Module", CStr(2), 0)
                    clsAF.SetSQLFields("Report", CStr(i), 0)
                    clsAF.SetSQLFields("Name", CStr(sName(i)), 1)
                    clsAF.SetSQLFields("Filename", CStr(sTableNames(i)), 1)
                    ' CStr(True) passes the text "True". CStr(Now) below passes the current date
                    ' and time formatted by the current culture.
                    clsAF.SetSQLFields("Default", CStr(True), 3)
                    clsAF.SetSQLFields("Entered By", "ntCRM", 1)
                    clsAF.SetSQLFields("Date Entered", CStr(Now), 2)

                    ' arrField is class-level state: it is cleared, refilled from GetSQLFields and
                    ' then handed to AddData together with the target table name.
                    arrField = Nothing
                    arrField = clsAF.GetSQLFields

                    BLLDF.AddData(1, arrField, "Report Names")
                End If
                ' Reset after every report number, whether or not a row was inserted. If AddData
                ' throws, control leaves the loop before this line and bCheckTblStruc stays True.
                bCheckTblStruc = False
            Next i

            ' Code is compared as text, so the filter quotes i and checks '1', '2' and '3' in
            ' turn.
            For i = 1 To 3
                sSQL = "Select * FROM [Language Codes] WHERE Code = '" & i & "'"
                ' The table returned by ExecuteDataTable is viewed through its DefaultView, and a
                ' Count of 0 means that code is not yet present.
                rsb = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
                If rsb.Count <= 0 Then
                    Dim clsAF As New CreateutField(g_nDatabaseType, "MM/dd/yyyy")

                    ' The new row carries only Code; every other column of Language Codes is left
                    ' for the database to fill.
                    clsAF.SetSQLFields("Code", CStr(i), 1)

                    arrField = Nothing
                    arrField = clsAF.GetSQLFields

                    BLLDF.AddData(1, arrField, "Language Codes")
                End If
            Next i

            ' Reached only when all twelve lookups, and any inserts they required, completed
            ' without an exception.
            CheckTblStruc41 = True
            Exit Function

        Catch ex As Exception
            'nothing to do

        End Try
    End Function

    '*******************************************************************************
    'Function: CheckTblStruc40
    '
    'FunktionsTyp: Boolean
    'Parameter: --
    '
    'Beschreibung: Benötigt für EntryID -->
    '              Alle Änderungen an den Tabellen beziehen sich immer auf
    '              die entsprechende Version (BuildNumber) in DBVersion!
    '
    'Zuletzt geändert: 23.02.2009
    '*******************************************************************************
    Public Function CheckTblStruc40() As Boolean
        ' Adds EntryID with 250 characters to MLA001, as ctCRM makes it. bCreate is only ever set
        ' to True here, never cleared.
        Try
            ' Set so that an exception anywhere below leads to a False result.
            CheckTblStruc40 = False

            'ggf Ergänzungen von Tabellenfeldwerten
            Dim sVersion As String = "40"
            Dim sSQLAlter As String
            Dim sTable As String = "MLA001"
            Dim brows() As DataRow
            Dim bCreateNewField As Boolean

            '----------------------------------------------------------------------------
            brows = dtColumns.Select("TABLE_NAME = 'MLA001' AND COLUMN_NAME = 'EntryID'")
            ' Default False unless the metadata lacks EntryID for MLA001.
            If (brows.Length <= 0) Then bCreateNewField = True

            If (bCreateNewField) Then
                If g_nDatabaseType = 0 Then 'MSAccess
                    sSQLAlter = "ALTER TABLE MLA001 ADD COLUMN EntryID TEXT (250);"
                Else
                    sSQLAlter = "ALTER TABLE MLA001 ADD EntryID [nvarchar] (250);"
                End If

                ' If ExecuteSQL throws, control goes straight to the Catch, so the Err check below
                ' is reached only after the call has returned.
                BLLDF.ExecuteSQL(1, sSQLAlter)
                If Err.Number = 0 Then
                    bCreate = True
                End If
            End If

            CheckTblStruc40 = True
            Exit Function

        Catch ex As Exception

        End Try
    End Function
    '*******************************************************************************
    'Function: CheckTblStruc39
    '
    'FunktionsTyp: Boolean
    'Parameter: --
    '
    'Beschreibung: Benötigt für Anwender definiertes Feld
    '              in Lieferanten Auswahl -->
    '              Alle Änderungen an den Tabellen beziehen sich immer auf
    '              die entsprechende Version (BuildNumber) in DBVersion!
    '
    'Zuletzt geändert: 19.09.2008
    '*******************************************************************************
    Public Function CheckTblStruc39() As Boolean
        ' Adds two columns to MLS001, each decided by its own metadata lookup: an Inactive bit
        ' flag and a three-character Suppocurrency text column.
        Try
            Dim brows() As DataRow
            Dim bCreateNewField As Boolean

            'Tabelle MLS001 --> nicht aktiv
            brows = dtColumns.Select("TABLE_NAME = 'MLS001' AND COLUMN_NAME = 'Inactive'")
            ' Default False, so only a missing Inactive row turns it on.
            If (brows.Length <= 0) Then bCreateNewField = True

            'ggf Ergänzungen von Tabellenfeldwerten
            Dim sVersion As String = "39"
            Dim sNewFieldName As String
            Dim sSQLAlter As String
            Dim sTable As String

            If (bCreateNewField) Then
                sTable = "MLS001"
                sNewFieldName = "Inactive"
                If g_nDatabaseType = 0 Then 'MSAccess
                    ' The table name is bracketed in both dialects; Access allows nulls with
                    ' default 0, while T-SQL uses NOT NULL DEFAULT 0.
                    sSQLAlter = "ALTER TABLE [MLS001] ADD COLUMN Inactive BIT DEFAULT 0 NULL;"
                Else
                    sSQLAlter = "ALTER TABLE [MLS001] ADD Inactive [BIT] NOT NULL DEFAULT 0;"
                End If

                Call BLLDF.ExecuteSQL(1, sSQLAlter)
            End If

            '----------------------------------------------------------------------------
            'Tabelle MLS001 --> bevorzugte Währung
            brows = dtColumns.Select("TABLE_NAME = 'MLS001' AND COLUMN_NAME = 'Suppocurrency'")
            ' Assigned outright rather than only set to True, so the Inactive result above does
            ' not carry over into this decision.
            bCreateNewField = (brows.Length <= 0)

            'ggf Ergänzungen von Tabellenfeldwerten
            sVersion = "39"
            If (bCreateNewField) Then
                sTable = "MLS001"
                sNewFieldName = "Suppocurrency"
                If g_nDatabaseType = 0 Then 'MSAccess
                    ' TEXT (3) or nvarchar (3) limits Suppocurrency to three characters.
                    sSQLAlter = "ALTER TABLE [MLS001] ADD COLUMN Suppocurrency TEXT (3);"
                Else
                    sSQLAlter = "ALTER TABLE [MLS001] ADD Suppocurrency [nvarchar] (3);"
                End If

                Call BLLDF.ExecuteSQL(1, sSQLAlter)
            End If

            ' No False assignment comes before this in the method, but an exception still yields
            ' False, the default of the Boolean result.
            CheckTblStruc39 = True
            Exit Function

        Catch ex As Exception

        End Try
    End Function

    '*******************************************************************************
    'Function: CheckTblStruc38
    '
    'FunktionsTyp: Boolean
    'Parameter: --
    '
    'Beschreibung: Benötigt für Anwender definiertes Feld
    '              in Kunden Auswahl -->
    '              Alle Änderungen an den Tabellen beziehen sich immer auf
    '              die entsprechende Version (BuildNumber) in DBVersion!
    '
    'Zuletzt geändert: 15.09.2008
    '*******************************************************************************
    Public Function CheckTblStruc38() As Boolean
        ' Adds an Inactive bit flag to MLC001 when the column metadata has no such column.
        Try
            'Tabelle MLC001 --> nicht aktiv
            Dim brows() As DataRow = dtColumns.Select("TABLE_NAME = 'MLC001' AND COLUMN_NAME = 'Inactive'")
            Dim bCreateNewField As Boolean

            If brows.Length <= 0 Then
                bCreateNewField = True
            End If

            'ggf Ergänzungen von Tabellenfeldwerten
            Dim sVersion As String = "38"
            Dim sNewFieldName As String
            Dim sSQLAlter As String
            Dim sTable As String

            If bCreateNewField Then
                sTable = "MLC001"
                sNewFieldName = "Inactive"
                ' The dialects split the same way as for the other bit flags: nullable with
                ' default 0 in Access, NOT NULL DEFAULT 0 otherwise.
                If g_nDatabaseType = 0 Then 'MSAccess
                    sSQLAlter = "ALTER TABLE [MLC001] ADD COLUMN Inactive BIT DEFAULT 0 NULL;"
                Else
                    sSQLAlter = "ALTER TABLE [MLC001] ADD Inactive [BIT] NOT NULL DEFAULT 0;"
                End If

                BLLDF.ExecuteSQL(1, sSQLAlter)
            End If

            ' Reached only when the ALTER succeeded or was not needed; an exception returns the
            ' default False.
            CheckTblStruc38 = True
            Exit Function

        Catch ex As Exception

        End Try
    End Function

    '*******************************************************************************
    'Function: CheckTblStruc37
    '
    'FunktionsTyp: Boolean
    'Parameter: --
    '
    'Beschreibung: Benötigt für SD Berichte -->
    '              Alle Änderungen an den Tabellen beziehen sich immer auf
    '              die entsprechende Version (BuildNumber) in DBVersion!
    '
    'Zuletzt geändert: 21.07.2008
    '*******************************************************************************
    Public Function CheckTblStruc37() As Boolean
        ' Adds two columns to Report Names, each decided by its own lookup: a UseSelectedPrinter
        ' bit flag and an integer Branch column.
        Try
            Dim brows() As DataRow
            Dim bCreateNewField As Boolean

            'Tabelle "Report Names" --> soll auf dem selectirten Drucker gedruckt werden?
            brows = dtColumns.Select("TABLE_NAME = 'Report Names' AND COLUMN_NAME = 'UseSelectedPrinter'")
            ' Default False, set to True only when UseSelectedPrinter is missing.
            If (brows.Length <= 0) Then bCreateNewField = True

            'ggf Ergänzungen von Tabellenfeldwerten
            Dim sVersion As String = "37"
            Dim sNewFieldName As String
            Dim sSQLAlter As String
            Dim sTable As String

            If (bCreateNewField) Then
                sTable = "Report Names"
                sNewFieldName = "UseSelectedPrinter"
                If g_nDatabaseType = 0 Then 'MSAccess
                    ' The table name contains a space, so it must be bracketed in both dialects.
                    sSQLAlter = "ALTER TABLE [Report Names] ADD COLUMN UseSelectedPrinter BIT DEFAULT 0 NULL;"
                Else
                    sSQLAlter = "ALTER TABLE [Report Names] ADD UseSelectedPrinter [BIT] NOT NULL DEFAULT 0;"
                End If

                BLLDF.ExecuteSQL(1, sSQLAlter)
            End If

            '----------------------------------------------------------------------------
            'Tabelle "Report Names" --> Filiale
            brows = dtColumns.Select("TABLE_NAME = 'Report Names' AND COLUMN_NAME = 'Branch'")
            ' Recomputed from scratch so that the first check has no say in whether Branch is
            ' added.
            bCreateNewField = (brows.Length <= 0)

            'ggf Ergänzungen von Tabellenfeldwerten
            sVersion = "37"
            If (bCreateNewField) Then
                sTable = "Report Names"
                sNewFieldName = "UseSelectedPrinter"
                If g_nDatabaseType = 0 Then 'MSAccess
                    ' Branch is a 32-bit integer: LONG in Access, [int] otherwise.
                    sSQLAlter = "ALTER TABLE [Report Names] ADD COLUMN Branch LONG;"
                Else
                    sSQLAlter = "ALTER TABLE [Report Names] ADD Branch [int];"
                End If

                BLLDF.ExecuteSQL(1, sSQLAlter)
            End If

            CheckTblStruc37 = True
            Exit Function

        Catch ex As Exception

        End Try
    End Function


    '*******************************************************************************
    'Function: CheckTblStruc36
    '
    'FunktionsTyp: Boolean
    'Parameter: --
    '
    'Beschreibung: Benötigt für Benutzerdefinierte Felder -->
    '              idR nützlich
    '
    'Zuletzt geändert: 28.05.2008
    '*******************************************************************************
    Public Function CheckTblStruc36() As Boolean
        ' Adds nineteen user-defined columns to MLA001, with the same layout CheckTblStruc43
        ' applies to MLA002: Adrdate6 to Adrdate16 as date/time, Adrcheck6 to Adrcheck10 as bit
        ' flags and Adrnumfield6 to Adrnumfield8 as integers. Adrdate6 alone decides whether the
        ' whole group is added.
        Try
            CheckTblStruc36 = False

            Dim bCreateNewField As Boolean
            'ggf Ergänzungen von Tabellenfeldwerten
            Dim sVersion As String = "36"
            Dim sNewFieldName As String
            Dim sSQLAlter As String
            Dim sTable As String = "MLA001"
            Dim brows() As DataRow

            '----------------------------------------------------------------------------
            'Datumsfelder
            brows = dtColumns.Select("TABLE_NAME = 'MLA001' AND COLUMN_NAME = 'Adrdate6'")
            ' Default False until the lookup finds no Adrdate6 row.
            If (brows.Length <= 0) Then bCreateNewField = True

            If (bCreateNewField) Then
                sNewFieldName = "Adrdate6"
                If g_nDatabaseType = 0 Then 'MSAccess
                    sSQLAlter = "ALTER TABLE MLA001 ADD COLUMN Adrdate6 DATETIME;"
                Else
                    sSQLAlter = "ALTER TABLE MLA001 ADD Adrdate6 [datetime];"
                End If

                ' A failure on any statement from here on stops the group at that point, keeps the
                ' columns already added and returns False.
                Call BLLDF.ExecuteSQL(1, sSQLAlter)
                sNewFieldName = "Adrdate7"
                If g_nDatabaseType = 0 Then 'MSAccess
                    sSQLAlter = "ALTER TABLE MLA001 ADD COLUMN Adrdate7 DATETIME;"
                Else
                    sSQLAlter = "ALTER TABLE MLA001 ADD Adrdate7 [datetime];"
                End If

                Call BLLDF.ExecuteSQL(1, sSQLAlter)
                sNewFieldName = "Adrdate8"
                If g_nDatabaseType = 0 Then 'MSAccess
                    sSQLAlter = "ALTER TABLE MLA001 ADD COLUMN Adrdate8 DATETIME;"
                Else
                    sSQLAlter = "ALTER TABLE MLA001 ADD Adrdate8 [datetime];"
                End If

                Call BLLDF.ExecuteSQL(1, sSQLAlter)
                sNewFieldName = "Adrdate9"
                If g_nDatabaseType = 0 Then 'MSAccess
                    sSQLAlter = "ALTER TABLE MLA001 ADD COLUMN Adrdate9 DATETIME;"
                Else
                    sSQLAlter = "ALTER TABLE MLA001 ADD Adrdate9 [datetime];"
                End If

                Call BLLDF.ExecuteSQL(1, sSQLAlter)
                sNewFieldName = "Adrdate10"
                If g_nDatabaseType = 0 Then 'MSAccess
                    sSQLAlter = "ALTER TABLE MLA001 ADD COLUMN Adrdate10 DATETIME;"
                Else
                    sSQLAlter = "ALTER TABLE MLA001 ADD Adrdate10 [datetime];"
                End If

                Call BLLDF.ExecuteSQL(1, sSQLAlter)
                sNewFieldName = "Adrdate11"
                If g_nDatabaseType = 0 Then 'MSAccess
                    sSQLAlter = "ALTER TABLE MLA001 ADD COLUMN Adrdate11 DATETIME;"
                Else
                    sSQLAlter = "ALTER TABLE MLA001 ADD Adrdate11 [datetime];"
                End If

                Call BLLDF.ExecuteSQL(1, sSQLAlter)
                sNewFieldName = "Adrdate12"
                If g_nDatabaseType = 0 Then 'MSAccess
                    sSQLAlter = "ALTER TABLE MLA001 ADD COLUMN Adrdate12 DATETIME;"
                Else
                    sSQLAlter = "ALTER TABLE MLA001 ADD Adrdate12 [datetime];"
                End If

                Call BLLDF.ExecuteSQL(1, sSQLAlter)
                sNewFieldName = "Adrdate13"
                If g_nDatabaseType = 0 Then 'MSAccess
                    sSQLAlter = "ALTER TABLE MLA001 ADD COLUMN Adrdate13 DATETIME;"
                Else
                    sSQLAlter = "ALTER TABLE MLA001 ADD Adrdate13 [datetime];"
                End If

                Call BLLDF.ExecuteSQL(1, sSQLAlter)
                sNewFieldName = "Adrdate14"
                If g_nDatabaseType = 0 Then 'MSAccess
                    sSQLAlter = "ALTER TABLE MLA001 ADD COLUMN Adrdate14 DATETIME;"
                Else
                    sSQLAlter = "ALTER TABLE MLA001 ADD Adrdate14 [datetime];"
                End If

                Call BLLDF.ExecuteSQL(1, sSQLAlter)
                sNewFieldName = "Adrdate15"
                If g_nDatabaseType = 0 Then 'MSAccess
                    sSQLAlter = "ALTER TABLE MLA001 ADD COLUMN Adrdate15 DATETIME;"
                Else
                    sSQLAlter = "ALTER TABLE MLA001 ADD Adrdate15 [datetime];"
                End If

                Call BLLDF.ExecuteSQL(1, sSQLAlter)
                sNewFieldName = "Adrdate16"
                If g_nDatabaseType = 0 Then 'MSAccess
                    sSQLAlter = "ALTER TABLE MLA001 ADD COLUMN Adrdate16 DATETIME;"
                Else
                    sSQLAlter = "ALTER TABLE MLA001 ADD Adrdate16 [datetime];"
                End If

                Call BLLDF.ExecuteSQL(1, sSQLAlter)
                '----------------------------------------------------------------------------
                'Check
                sNewFieldName = "Adrcheck6"
                ' Bit flags get default 0; in the T-SQL form NOT NULL makes SQL Server fill
                ' existing rows with 0.
                If g_nDatabaseType = 0 Then 'MSAccess
                    sSQLAlter = "ALTER TABLE MLA001 ADD COLUMN Adrcheck6 BIT DEFAULT 0 NULL;"
                Else
                    sSQLAlter = "ALTER TABLE MLA001 ADD Adrcheck6 [BIT] NOT NULL DEFAULT 0;"
                End If

                Call BLLDF.ExecuteSQL(1, sSQLAlter)
                sNewFieldName = "Adrcheck7"
                If g_nDatabaseType = 0 Then 'MSAccess
                    sSQLAlter = "ALTER TABLE MLA001 ADD COLUMN Adrcheck7 BIT DEFAULT 0 NULL;"
                Else
                    sSQLAlter = "ALTER TABLE MLA001 ADD Adrcheck7 [BIT] NOT NULL DEFAULT 0;"
                End If

                Call BLLDF.ExecuteSQL(1, sSQLAlter)
                sNewFieldName = "Adrcheck8"
                If g_nDatabaseType = 0 Then 'MSAccess
                    sSQLAlter = "ALTER TABLE MLA001 ADD COLUMN Adrcheck8 BIT DEFAULT 0 NULL;"
                Else
                    sSQLAlter = "ALTER TABLE MLA001 ADD Adrcheck8 [BIT] NOT NULL DEFAULT 0;"
                End If

                Call BLLDF.ExecuteSQL(1, sSQLAlter)
                sNewFieldName = "Adrcheck9"
                If g_nDatabaseType = 0 Then 'MSAccess
                    sSQLAlter = "ALTER TABLE MLA001 ADD COLUMN Adrcheck9 BIT DEFAULT 0 NULL;"
                Else
                    sSQLAlter = "ALTER TABLE MLA001 ADD Adrcheck9 [BIT] NOT NULL DEFAULT 0;"
                End If

                Call BLLDF.ExecuteSQL(1, sSQLAlter)
                sNewFieldName = "Adrcheck10"
                If g_nDatabaseType = 0 Then 'MSAccess
                    sSQLAlter = "ALTER TABLE MLA001 ADD COLUMN Adrcheck10 BIT DEFAULT 0 NULL;"
                Else
                    sSQLAlter = "ALTER TABLE MLA001 ADD Adrcheck10 [BIT] NOT NULL DEFAULT 0;"
                End If

                Call BLLDF.ExecuteSQL(1, sSQLAlter)
                '----------------------------------------------------------------------------
                'Numerische Felder
                sNewFieldName = "Adrnumfield6"
                ' Integer fields use LONG in Access and [int] otherwise, with no default value.
                If g_nDatabaseType = 0 Then 'MSAccess
                    sSQLAlter = "ALTER TABLE MLA001 ADD COLUMN Adrnumfield6 LONG;"
                Else
                    sSQLAlter = "ALTER TABLE MLA001 ADD Adrnumfield6 [int];"
                End If

                Call BLLDF.ExecuteSQL(1, sSQLAlter)
                sNewFieldName = "Adrnumfield7"
                If g_nDatabaseType = 0 Then 'MSAccess
                    sSQLAlter = "ALTER TABLE MLA001 ADD COLUMN Adrnumfield7 LONG;"
                Else
                    sSQLAlter = "ALTER TABLE MLA001 ADD Adrnumfield7 [int];"
                End If

                Call BLLDF.ExecuteSQL(1, sSQLAlter)
                sNewFieldName = "Adrnumfield8"
                If g_nDatabaseType = 0 Then 'MSAccess
                    sSQLAlter = "ALTER TABLE MLA001 ADD COLUMN Adrnumfield8 LONG;"
                Else
                    sSQLAlter = "ALTER TABLE MLA001 ADD Adrnumfield8 [int];"
                End If

                Call BLLDF.ExecuteSQL(1, sSQLAlter)
            End If

            ' Reached only after all nineteen ALTERs succeeded or the group was skipped.
            CheckTblStruc36 = True
            Exit Function

        Catch ex As Exception

        End Try
    End Function

    '*******************************************************************************
    'Function: CheckTblStruc35
    '
    'FunktionsTyp: Boolean
    'Parameter: --
    '
    'Beschreibung: Benötigt für Abstandskodex
    '
    'Zuletzt geändert: 10.06.2008
    '*******************************************************************************
    Public Function CheckTblStruc35() As Boolean
        ' Widens MLS001.Supzipc to 10 characters when its recorded maximum length is below 10;
        ' longer columns are left alone.
        Try
            CheckTblStruc35 = False

            Dim lLength As Long
            Dim bCreateNewField As Boolean
            Dim sVersion As String = "35"
            Dim sTable As String = "MLS001"
            Dim sNewFieldName As String
            Dim sSQLAlter As String
            Dim brows() As DataRow

            brows = dtColumns.Select("TABLE_NAME = 'MLS001' AND COLUMN_NAME = 'Supzipc'")
            If (brows.Length > 0) Then
                ' Reads the length through the ! field access on the first matching row; a DBNull
                ' value fails the implicit Long conversion and ends in the Catch.
                lLength = brows(0)!CHARACTER_MAXIMUM_LENGTH
            End If
            ' For example, a recorded length of 8 gives 8 < 10, so the column is altered to TEXT
            ' (10) or nvarchar (10), while a length of 10 or more is left unchanged. A missing
            ' Supzipc row leaves lLength at 0, so the ALTER is attempted anyway.
            If (lLength < 10) Then
                bCreateNewField = True
            End If

            If (bCreateNewField) Then
                sNewFieldName = "Dummy"
                If g_nDatabaseType = 0 Then 'MSAccess
                    sSQLAlter = "ALTER TABLE MLS001 ALTER COLUMN Supzipc TEXT (10);"
                Else
                    sSQLAlter = "ALTER TABLE MLS001 ALTER COLUMN Supzipc [nvarchar] (10);"
                End If

                ' dtColumns is not refreshed afterwards, so it still shows the old length.
                BLLDF.ExecuteSQL(1, sSQLAlter)
            End If

            CheckTblStruc35 = True
            Exit Function

        Catch ex As Exception

        End Try
    End Function

    '*******************************************************************************
    'Function: CheckTblStruc34
    '
    'FunktionsTyp: Boolean
    'Parameter: --
    '
    'Beschreibung: Benötigt für Abstandskodex
    '
    'Zuletzt geändert: 13.05.2008
    '*******************************************************************************
    Public Function CheckTblStruc34() As Boolean
        ' Applies the same widening as CheckTblStruc35 to MLC001.Cuszipc, with a minimum of 10
        ' characters.
        Try
            CheckTblStruc34 = False

            Dim lLength As Long
            Dim bCreateNewField As Boolean
            Dim sVersion As String = "34"
            Dim sTable As String = "MLC001"
            Dim sNewFieldName As String
            Dim sSQLAlter As String
            Dim brows() As DataRow

            brows = dtColumns.Select("TABLE_NAME = 'MLC001' AND COLUMN_NAME = 'Cuszipc'")
            If (brows.Length > 0) Then
                ' The length comes from the first metadata row for Cuszipc, converted implicitly
                ' to Long.
                lLength = brows(0)!CHARACTER_MAXIMUM_LENGTH
            End If
            ' For example, a recorded length of 5 gives 5 < 10 and triggers the ALTER to 10
            ' characters, while 10 or 20 does not. With no Cuszipc row, lLength stays 0 and the
            ' ALTER is still sent.
            If (lLength < 10) Then
                bCreateNewField = True
            End If

            If (bCreateNewField) Then
                sNewFieldName = "Dummy"
                If g_nDatabaseType = 0 Then 'MSAccess
                    sSQLAlter = "ALTER TABLE MLC001 ALTER COLUMN Cuszipc TEXT (10);"
                Else
                    sSQLAlter = "ALTER TABLE MLC001 ALTER COLUMN Cuszipc [nvarchar] (10);"
                End If

                ' An exception here skips the True assignment below, so the function returns
                ' False.
                BLLDF.ExecuteSQL(1, sSQLAlter)
            End If

            CheckTblStruc34 = True
            Exit Function

        Catch ex As Exception

        End Try
    End Function
End Class

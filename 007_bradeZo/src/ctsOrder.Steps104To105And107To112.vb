' Brings a database schema forward through update steps 104, 105 and 107 to 112 by adding missing
' columns and changing the types of existing ones. Each method reads the shared column listing
' dtColumn with DataTable.Select filters on TABLE_NAME and COLUMN_NAME, and for type changes on
' DATA_TYPE. From those lookups it sets local Boolean flags for the changes still needed. It then
' builds one ALTER TABLE statement per change, in the dialect chosen by g_nDatabaseType, and runs
' it through BLLDF.ExecuteSQL as a non-query. Every method has the same shape: it does nothing
' when its target table has no rows in dtColumn, returns True when every statement it attempted
' ran, and returns False when an exception ends it early. None of these methods calls another.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports System.Data.Odbc
Imports System.Data.OleDb

Imports vallaTro
Imports melraNo

Imports fennoNex
Imports quanoNex
Imports calsaVel

Partial Public Class ctsOrder
	
       ''' <summary>
       ''' Adds the ShowInRed flag to 'Shipment Codes', 'ABC Codes 2' and 'Boni', and the Inactive
       ''' flag to 'Shipment Codes', each only when dtColumn has no row for that table and column.
       ''' All four lookups run before any statement, so the flags reflect dtColumn as it was on
       ''' entry. Example: if only 'Boni'.ShowInRed and 'Shipment Codes'.Inactive are missing, bild
       ''' and ssicht become True and exactly two ALTER statements run, the one for Boni first.
       ''' </summary>
       Private Function Check104() As Boolean

           'COLOR AKTIV

           Dim wuchs, serial, bild, ssicht As Boolean
           Dim dvColumn As DataView
           Dim drFind() As DataRow

           Dim strStep As String = String.Empty
           Dim strVersion As String = String.Empty
           Dim strTable As String = String.Empty
           Dim strColumn As String = String.Empty
           Dim strQ As String = ""

           dvColumn = Nothing

           Try

               '***
               '*** Check Tables and fields
               '***
               '*** Update # 104
               '***

               strVersion = "104"

               ' The lookup on the table name alone is the gate. When 'Shipment Codes' has no rows
               ' in dtColumn, all four checks are skipped and the function still returns True.
               drFind = dtColumn.Select("TABLE_NAME = 'Shipment Codes'")
               If drFind.Length > 0 Then
                   ' Select returns an empty array rather than Nothing when no row matches, so
                   ' Length <= 0 means the column is missing. The flags start as False because
                   ' they are Boolean locals.
                   drFind = dtColumn.Select("TABLE_NAME = 'Shipment Codes' AND COLUMN_NAME = 'ShowInRed'")
                   If drFind.Length <= 0 Then wuchs = True

                   drFind = dtColumn.Select("TABLE_NAME = 'ABC Codes 2' AND COLUMN_NAME = 'ShowInRed'")
                   If drFind.Length <= 0 Then serial = True

                   drFind = dtColumn.Select("TABLE_NAME = 'Boni' AND COLUMN_NAME = 'ShowInRed'")
                   If drFind.Length <= 0 Then bild = True

                   drFind = dtColumn.Select("TABLE_NAME = 'Shipment Codes' AND COLUMN_NAME = 'Inactive'")
                   If drFind.Length <= 0 Then ssicht = True

                   ' strTable and strColumn are set before the statement is built, so the Catch
                   ' below can report which table and column were being changed when a failure
                   ' occurs.
                   If wuchs = True Then
                       strTable = "Shipment Codes"
                       strColumn = "ShowInRed"


                       ' A statement is built only for Access and SQL Server. The two dialects
                       ' differ in their keywords and in whether the new column allows NULL.
                       If g_nDatabaseType = enumDatabaseType.Access Then
                           ' The square brackets are needed because table names such as 'Shipment
                           ' Codes' contain spaces. ADD COLUMN is the Access form of the clause.
                           strQ = "ALTER TABLE [" & strTable & "] ADD COLUMN [" & strColumn & "] BIT DEFAULT 0 NULL;"
                       ElseIf g_nDatabaseType = enumDatabaseType.SQLServer Then
                           ' On SQL Server, adding a NOT NULL column with DEFAULT 0 fills every
                           ' existing row with 0, so the add succeeds on a table that already
                           ' holds rows. The Access form instead leaves the column nullable.
                           strQ = "ALTER TABLE dbo.[" & strTable & "] ADD [" & strColumn & "] [bit] NOT NULL DEFAULT 0;"
                       End If

                       ' ExecuteNonQuery mode is used because ALTER TABLE returns no rows. The
                       ' order of the four blocks fixes the order in which the changes reach the
                       ' database.
                       BLLDF.ExecuteSQL(enumExecuteType.ExecuteNonQuery, strQ)

                   End If

                   If serial = True Then
                       strTable = "ABC Codes 2"
                       strColumn = "ShowInRed"


                       If g_nDatabaseType = enumDatabaseType.Access Then
                           strQ = "ALTER TABLE [" & strTable & "] ADD COLUMN [" & strColumn & "] BIT DEFAULT 0 NULL;"
                       ElseIf g_nDatabaseType = enumDatabaseType.SQLServer Then
                           strQ = "ALTER TABLE dbo.[" & strTable & "] ADD [" & strColumn & "] [bit] NOT NULL DEFAULT 0;"
                       End If

                       BLLDF.ExecuteSQL(enumExecuteType.ExecuteNonQuery, strQ)

                   End If

                   If bild = True Then
                       strTable = "Boni"
                       strColumn = "ShowInRed"


                       If g_nDatabaseType = enumDatabaseType.Access Then
                           strQ = "ALTER TABLE [" & strTable & "] ADD COLUMN [" & strColumn & "] BIT DEFAULT 0 NULL;"
                       ElseIf g_nDatabaseType = enumDatabaseType.SQLServer Then
                           strQ = "ALTER TABLE dbo.[" & strTable & "] ADD [" & strColumn & "] [bit] NOT NULL DEFAULT 0;"
                       End If

                       BLLDF.ExecuteSQL(enumExecuteType.ExecuteNonQuery, strQ)

                   End If

                   ' Inactive targets the same table as the first block but is checked on its own,
                   ' so a table that already has ShowInRed can still receive Inactive.
                   If ssicht = True Then
                       strTable = "Shipment Codes"
                       strColumn = "Inactive"

                       If g_nDatabaseType = enumDatabaseType.Access Then
                           strQ = "ALTER TABLE [" & strTable & "] ADD COLUMN [" & strColumn & "] BIT DEFAULT 0 NULL;"
                       ElseIf g_nDatabaseType = enumDatabaseType.SQLServer Then
                           strQ = "ALTER TABLE dbo.[" & strTable & "] ADD [" & strColumn & "] [bit] NOT NULL DEFAULT 0;"
                       End If

                       BLLDF.ExecuteSQL(enumExecuteType.ExecuteNonQuery, strQ)

                   End If
               End If
               ' This is reached only when every statement above ran without throwing. On any
               ' exception the Catch traces it with version, table and column, and the function
               ' returns False, the Boolean default. This method issues no rollback, so
               ' statements already run stay applied.
               ' Because each add is gated by a column lookup, a rerun adds only what is still
               ' missing.
               Check104 = True
           Catch ex As Exception
               ' The message carries strVersion, strTable and strColumn as they stood when the
               ' exception was thrown. It therefore names the table and column of the last block
               ' entered, or none if no block had started.
               System.Diagnostics.Trace.WriteLine("Update " & strVersion & " failed on table [" & strTable & "], column [" & strColumn & "]: " & ex.ToString())
           End Try

       End Function

       ''' <summary>
       ''' Adds OrdPriceFromStocks to MLO003 when dtColumn lists MLO003 but not that column. Unlike
       ''' Check104, its Catch is empty, so a failure leaves no trace and only the False return
       ''' signals it.
       ''' </summary>
       Private Function Check105() As Boolean

           Dim ordPriceFromStocks As Boolean
           Dim dvColumn As DataView
           Dim drFind() As DataRow

           Dim strStep As String = String.Empty
           Dim strVersion As String = String.Empty
           Dim strTable As String = String.Empty
           Dim strColumn As String = String.Empty
           Dim strQ As String = ""

           dvColumn = Nothing

           Try

               '***
               '*** Check Tables and fields
               '***
               '*** Update # 105
               '*** ordPriceFromStocks / MLO003
               '***
               strVersion = "105"

               ' As in Check104, a table with no rows in dtColumn skips the step and the function
               ' still returns True.
               drFind = dtColumn.Select("TABLE_NAME = 'MLO003'")
               If drFind.Length > 0 Then
                   ' Example: if MLO003 is listed only with other columns, this Select returns an
                   ' empty array and sets the flag. One ALTER then adds a bit column with default
                   ' 0.
                   drFind = dtColumn.Select("TABLE_NAME = 'MLO003' AND COLUMN_NAME = 'OrdPriceFromStocks'")
                   If drFind.Length <= 0 Then ordPriceFromStocks = True

                   If ordPriceFromStocks = True Then
                       strTable = "MLO003"
                       strColumn = "OrdPriceFromStocks"


                       If g_nDatabaseType = enumDatabaseType.Access Then
                           strQ = "ALTER TABLE [" & strTable & "] ADD COLUMN [" & strColumn & "] BIT DEFAULT 0 NULL;"
                       ElseIf g_nDatabaseType = enumDatabaseType.SQLServer Then
                           strQ = "ALTER TABLE dbo.[" & strTable & "] ADD [" & strColumn & "] [bit] NOT NULL DEFAULT 0;"
                       End If

                       BLLDF.ExecuteSQL(enumExecuteType.ExecuteNonQuery, strQ)

                   End If
               End If
               ' This line is also reached when MLO003 is absent, so True means no statement
               ' failed, not that a column was added.
               Check105 = True
           Catch ex As Exception

           End Try

       End Function
       '03.04.14 Neues Feld "Serialnr" in MLO003, MLO003A und MLO003SET
       Private Function Check107() As Boolean

           ' Adds a Serialnr text column of length 10 to MLO003, MLO003A and MLO003SET, and each
           ' table is decided by its own lookup. The flags carry the names of the tables they
           ' guard. The gate tests only MLO003, and the other two tables are reached through their
           ' column lookups alone.
           Dim MLO003, MLO003A, MLO003SET As Boolean

           Dim dvColumn As DataView
           Dim drFind() As DataRow

           Dim strStep As String = String.Empty
           Dim strVersion As String = String.Empty
           Dim strTable As String = String.Empty
           Dim strColumn As String = String.Empty
           Dim strQ As String = ""

           dvColumn = Nothing

           Try

               '***
               '*** Check Tables and fields
               '***
               '*** Update # 107
               '***

               strVersion = "107"

               drFind = dtColumn.Select("TABLE_NAME = 'MLO003'")
               If drFind.Length > 0 Then
                   ' The three lookups run first and the three blocks then run in table order. A
                   ' table that already has Serialnr is left untouched while the others still
                   ' receive it.
                   drFind = dtColumn.Select("TABLE_NAME = 'MLO003' AND COLUMN_NAME = 'Serialnr'")
                   If drFind.Length <= 0 Then MLO003 = True

                   drFind = dtColumn.Select("TABLE_NAME = 'MLO003A' AND COLUMN_NAME = 'Serialnr'")
                   If drFind.Length <= 0 Then MLO003A = True

                   drFind = dtColumn.Select("TABLE_NAME = 'MLO003SET' AND COLUMN_NAME = 'Serialnr'")
                   If drFind.Length <= 0 Then MLO003SET = True

                   If MLO003 = True Then
                       strTable = "MLO003"
                       strColumn = "Serialnr"

                       If g_nDatabaseType = enumDatabaseType.Access Then
                           ' No DEFAULT clause is written here, unlike the bit columns added in
                           ' steps 104 and 105. Access uses TEXT(10) and SQL Server uses
                           ' NVARCHAR(10) for the same 10-character field.
                           strQ = "ALTER TABLE [" & strTable & "] ADD COLUMN [" & strColumn & "] TEXT(10);"

                       ElseIf g_nDatabaseType = enumDatabaseType.SQLServer Then
                           strQ = "ALTER TABLE dbo.[" & strTable & "] ADD [" & strColumn & "] [NVARCHAR](10)"

                       End If

                       BLLDF.ExecuteSQL(enumExecuteType.ExecuteNonQuery, strQ)


                   End If
                   If MLO003A = True Then
                       strTable = "MLO003A"
                       strColumn = "Serialnr"

                       If g_nDatabaseType = enumDatabaseType.Access Then
                           strQ = "ALTER TABLE [" & strTable & "] ADD COLUMN [" & strColumn & "] TEXT(10);"

                       ElseIf g_nDatabaseType = enumDatabaseType.SQLServer Then
                           strQ = "ALTER TABLE dbo.[" & strTable & "] ADD [" & strColumn & "] [NVARCHAR](10)"

                       End If

                       BLLDF.ExecuteSQL(enumExecuteType.ExecuteNonQuery, strQ)


                   End If
                   If MLO003SET = True Then
                       strTable = "MLO003SET"
                       strColumn = "Serialnr"

                       If g_nDatabaseType = enumDatabaseType.Access Then
                           strQ = "ALTER TABLE [" & strTable & "] ADD COLUMN [" & strColumn & "] TEXT(10);"

                       ElseIf g_nDatabaseType = enumDatabaseType.SQLServer Then
                           strQ = "ALTER TABLE dbo.[" & strTable & "] ADD [" & strColumn & "] [NVARCHAR](10)"

                       End If

                       BLLDF.ExecuteSQL(enumExecuteType.ExecuteNonQuery, strQ)


                   End If

               End If
               ' True is set only after the last block. The empty Catch below turns any failure
               ' into the default False.
               Check107 = True
           Catch ex As Exception

           End Try

       End Function
       ''' <summary>
       ''' Adds three floating-point columns, MaxLaufzeit, TotalRuntime and RemainingRuntime, to
       ''' SerialNumber. Only MaxLaufzeit is looked up, and its absence triggers all three adds
       ''' together, so the three are handled as one group.
       ''' </summary>
       Private Function Check108() As Boolean

           Dim Total_RUNTIME As Boolean
           Dim dvColumn As DataView
           Dim drFind() As DataRow

           Dim strStep As String = String.Empty
           Dim strVersion As String = String.Empty
           Dim strTable As String = String.Empty
           Dim strColumn As String = String.Empty
           Dim strQ As String = ""

           dvColumn = Nothing

           Try

               '***
               '*** Check Tables and fields
               '***
               '*** Update # 108
               '*** 03.04.14 Table "SerialNumber" new fields MaxLaufzeit, TotalRuntime, RemainingRuntime
               '***

               strVersion = "108"
               ' strTable is set once, before the gate, because every statement in this step
               ' targets the same table.
               strTable = "SerialNumber"
               drFind = dtColumn.Select("TABLE_NAME = 'SerialNumber'")
               If drFind.Length > 0 Then
                   drFind = dtColumn.Select("TABLE_NAME = 'SerialNumber' AND COLUMN_NAME = 'MaxLaufzeit'")
                   If drFind.Length <= 0 Then Total_RUNTIME = True

                   ' Example: if MaxLaufzeit exists, no statement runs. If it is absent, three
                   ' statements run in the order MaxLaufzeit, TotalRuntime, RemainingRuntime.
                   ' Because MaxLaufzeit is added first, a later run skips the whole group once it
                   ' exists.
                   If Total_RUNTIME = True Then
                       strStep = "Adding Field"

                       strColumn = "MaxLaufzeit"

                       If g_nDatabaseType = enumDatabaseType.Access Then
                           ' Access DOUBLE and SQL Server float are the floating-point types of
                           ' the two dialects. Keyword case does not matter to either parser.
                           strQ = "ALTER TABLE [" & strTable & "] ADD COLUMN [" & strColumn & "] DOUBlE;"

                       ElseIf g_nDatabaseType = enumDatabaseType.SQLServer Then
                           strQ = "ALTER TABLE dbo.[" & strTable & "] ADD [" & strColumn & "] [float];"
                       End If

                       BLLDF.ExecuteSQL(enumExecuteType.ExecuteNonQuery, strQ)

                       ' strColumn is reassigned before each statement, so the names used to build
                       ' the SQL always match the column being added.
                       strColumn = "TotalRuntime"
                       If g_nDatabaseType = enumDatabaseType.Access Then
                           strQ = "ALTER TABLE [" & strTable & "] ADD COLUMN [" & strColumn & "] DOUBlE;"

                       ElseIf g_nDatabaseType = enumDatabaseType.SQLServer Then
                           strQ = "ALTER TABLE dbo.[" & strTable & "] ADD [" & strColumn & "] [float];"
                       End If

                       BLLDF.ExecuteSQL(enumExecuteType.ExecuteNonQuery, strQ)
                       strColumn = "RemainingRuntime"
                       If g_nDatabaseType = enumDatabaseType.Access Then
                           strQ = "ALTER TABLE [" & strTable & "] ADD COLUMN [" & strColumn & "] DOUBlE;"

                       ElseIf g_nDatabaseType = enumDatabaseType.SQLServer Then
                           strQ = "ALTER TABLE dbo.[" & strTable & "] ADD [" & strColumn & "] [float];"
                       End If

                       BLLDF.ExecuteSQL(enumExecuteType.ExecuteNonQuery, strQ)

                   End If
               End If


               Check108 = True
           Catch ex As Exception

           End Try

       End Function

       '14.12.15 Wohnwagen Istzustand, Kamin Typ Änderung von Zahl zu Text, neue Textfelder
       Private Function Check109() As Boolean

           ' Changes 'Kamin Typ' in 'Wohnwa IstZust' to a 50-character text column when its
           ' recorded DATA_TYPE is not 130. It also adds Textfield1 and Textfield2 when Textfield1
           ' is missing. The type change uses ALTER COLUMN rather than ADD, so the existing column
           ' keeps its data and the database converts the stored values.
           Dim DATATYPE_Klappsp, txt_neuFeld As Boolean
           Dim dvColumn As DataView
           Dim drFind() As DataRow
           Dim DATATYPE As Integer

           Dim strStep As String = String.Empty
           Dim strVersion As String = String.Empty
           Dim strTable As String = String.Empty
           Dim strColumn As String = String.Empty
           Dim strQ As String = ""

           dvColumn = Nothing

           Try

               '***
               '*** Check Tables and fields
               '***
               '*** Update # 109
               '*** 14.12.15 Wohnwagen Istzustand, Table Wohnwa IstZust / new TEXTFIELDS
               '***

               strVersion = "109"
               ' Every statement in this step targets this one table, so strTable is set before
               ' the gate.
               strTable = "Wohnwa IstZust"
               drFind = dtColumn.Select("TABLE_NAME = 'Wohnwa IstZust'")
               If drFind.Length > 0 Then
                   drFind = dtColumn.Select("TABLE_NAME = 'Wohnwa IstZust' AND COLUMN_NAME = 'Kamin Typ'")
                   ' DATA_TYPE is read from the first matching row and converted with CInt.
                   ' DATATYPE starts at 0 and is only overwritten when a row matches.
                   If drFind.Length > 0 Then DATATYPE = CInt(drFind(0)("DATA_TYPE"))
                   ' Example: a recorded DATA_TYPE of 130 gives False and the column is left as it
                   ' is. Any other value, such as 3, gives True and the ALTER COLUMN below runs.
                   DATATYPE_Klappsp = DATATYPE <> 130

                   ' Textfield1 stands for both text fields. Its absence adds Textfield1 and
                   ' Textfield2 together.
                   drFind = dtColumn.Select("TABLE_NAME = 'Wohnwa IstZust' AND COLUMN_NAME = 'Textfield1'")
                   If drFind.Length <= 0 Then txt_neuFeld = True

                   ' The type change runs before the adds, so a failure here ends the step before
                   ' any text field is added.
                   If DATATYPE_Klappsp = True Then
                       strStep = "Checking DATATYPE"

                       strColumn = "Kamin Typ"

                       If g_nDatabaseType = enumDatabaseType.Access Then
                           ' Access ALTER COLUMN with TEXT(50) and SQL Server nvarchar(50) both
                           ' change the type in place, without dropping or recreating the column.
                           strQ = "ALTER TABLE [" & strTable & "] ALTER COLUMN [" & strColumn & "] TEXT(50);"

                       ElseIf g_nDatabaseType = enumDatabaseType.SQLServer Then
                           strQ = "ALTER TABLE dbo.[" & strTable & "] ALTER COLUMN [" & strColumn & "] [nvarchar](50);"
                       End If

                       BLLDF.ExecuteSQL(enumExecuteType.ExecuteNonQuery, strQ)

                   End If

                   ' The two text columns are added one statement at a time. Because Textfield1
                   ' comes first, a later run skips the pair once Textfield1 exists.
                   If txt_neuFeld = True Then

                       strColumn = "Textfield1"
                       If g_nDatabaseType = enumDatabaseType.Access Then
                           strQ = "ALTER TABLE [" & strTable & "] ADD COLUMN [" & strColumn & "] TEXT(50);"

                       ElseIf g_nDatabaseType = enumDatabaseType.SQLServer Then
                           strQ = "ALTER TABLE dbo.[" & strTable & "] ADD [" & strColumn & "] [NVARCHAR](50)"
                       End If

                       BLLDF.ExecuteSQL(enumExecuteType.ExecuteNonQuery, strQ)

                       strColumn = "Textfield2"
                       If g_nDatabaseType = enumDatabaseType.Access Then
                           strQ = "ALTER TABLE [" & strTable & "] ADD COLUMN [" & strColumn & "] TEXT(50);"

                       ElseIf g_nDatabaseType = enumDatabaseType.SQLServer Then
                           strQ = "ALTER TABLE dbo.[" & strTable & "] ADD [" & strColumn & "] [NVARCHAR](50)"
                       End If

                       BLLDF.ExecuteSQL(enumExecuteType.ExecuteNonQuery, strQ)

                   End If
               End If


               Check109 = True
           Catch ex As Exception

           End Try

       End Function

       '15.12.15 Wohnwa IstZust2, Kamin Typ Datatype / neue Textfelder
       Private Function Check110() As Boolean

           ' Applies the same changes as Check109 to 'Wohnwa IstZust2': the 'Kamin Typ' type check
           ' against 130 and the Textfield1/Textfield2 pair. Apart from the version and the table
           ' name, its statements and conditions match those of Check109.
           Dim DATATYPE_Klappsp, txt_neuFeld As Boolean
           Dim dvColumn As DataView
           Dim drFind() As DataRow
           Dim DATATYPE As Integer

           Dim strStep As String = String.Empty
           Dim strVersion As String = String.Empty
           Dim strTable As String = String.Empty
           Dim strColumn As String = String.Empty
           Dim strQ As String = ""

           dvColumn = Nothing

           Try

               '***
               '*** Check Tables and fields
               '***
               '*** Update # 110
               '*** 15.12.15 Wohnwagen Istzustand, Table Wohnwa IstZust2 / new TEXTFIELDS
               '***

               strVersion = "110"
               ' The filter strings below repeat this table name as literals instead of using
               ' strTable, so renaming the table means changing it in every filter as well.
               strTable = "Wohnwa IstZust2"
               drFind = dtColumn.Select("TABLE_NAME = 'Wohnwa IstZust2'")
               If drFind.Length > 0 Then
                   drFind = dtColumn.Select("TABLE_NAME = 'Wohnwa IstZust2' AND COLUMN_NAME = 'Kamin Typ'")
                   ' As in Check109, DATATYPE stays 0 unless a row matches, and it is taken from
                   ' the first matching row only.
                   If drFind.Length > 0 Then DATATYPE = CInt(drFind(0)("DATA_TYPE"))
                   ' The column is altered whenever the value read differs from 130. For example,
                   ' 130 leaves it alone and 3 triggers the change to nvarchar(50) or TEXT(50).
                   DATATYPE_Klappsp = DATATYPE <> 130

                   drFind = dtColumn.Select("TABLE_NAME = 'Wohnwa IstZust2' AND COLUMN_NAME = 'Textfield1'")
                   If drFind.Length <= 0 Then txt_neuFeld = True

                   If DATATYPE_Klappsp = True Then
                       strStep = "Checking DATATYPE"

                       strColumn = "Kamin Typ"

                       If g_nDatabaseType = enumDatabaseType.Access Then
                           strQ = "ALTER TABLE [" & strTable & "] ALTER COLUMN [" & strColumn & "] TEXT(50);"

                       ElseIf g_nDatabaseType = enumDatabaseType.SQLServer Then
                           strQ = "ALTER TABLE dbo.[" & strTable & "] ALTER COLUMN [" & strColumn & "] [nvarchar](50);"
                       End If

                       BLLDF.ExecuteSQL(enumExecuteType.ExecuteNonQuery, strQ)

                   End If

                   If txt_neuFeld = True Then

                       strColumn = "Textfield1"
                       If g_nDatabaseType = enumDatabaseType.Access Then
                           strQ = "ALTER TABLE [" & strTable & "] ADD COLUMN [" & strColumn & "] TEXT(50);"

                       ElseIf g_nDatabaseType = enumDatabaseType.SQLServer Then
                           strQ = "ALTER TABLE dbo.[" & strTable & "] ADD [" & strColumn & "] [NVARCHAR](50)"
                       End If

                       BLLDF.ExecuteSQL(enumExecuteType.ExecuteNonQuery, strQ)

                       strColumn = "Textfield2"
                       If g_nDatabaseType = enumDatabaseType.Access Then
                           strQ = "ALTER TABLE [" & strTable & "] ADD COLUMN [" & strColumn & "] TEXT(50);"

                       ElseIf g_nDatabaseType = enumDatabaseType.SQLServer Then
                           strQ = "ALTER TABLE dbo.[" & strTable & "] ADD [" & strColumn & "] [NVARCHAR](50)"
                       End If

                       BLLDF.ExecuteSQL(enumExecuteType.ExecuteNonQuery, strQ)

                   End If
               End If


               Check110 = True
           Catch ex As Exception

           End Try

       End Function

       '21.12.15 Wohnwagen Istzustand, Table Wohnwa IstZust3 / Datatype change / textfields
       Private Function Check111() As Boolean

           ' Changes four columns of 'Wohnwa IstZust3' to an integer type (Access LONG, SQL Server
           ' int) when their DATA_TYPE is not 3. It also adds Textfield1 and Textfield2 when
           ' Textfield1 is missing. All five conditions are computed before any statement runs,
           ' and the statements then run in the same order as the conditions.
           Dim HeckLucke, LuxusLucke, Schiebelucke, andereLucke, txt_neuFeld As Boolean
           Dim dvColumn As DataView
           Dim drFind() As DataRow
           Dim Datatype As Integer

           Dim strStep As String = String.Empty
           Dim strVersion As String = String.Empty
           Dim strTable As String = String.Empty
           Dim strColumn As String = String.Empty
           Dim strQ As String = ""

           dvColumn = Nothing

           Try

               '***
               '*** Check Tables and fields
               '***
               '*** Update # 111
               '*** 21.12.15 Wohnwagen Istzustand, Table Wohnwa IstZust3 / Datatype change / textfields
               '***

               strVersion = "111"
               strTable = "Wohnwa IstZust3"
               drFind = dtColumn.Select("TABLE_NAME = 'Wohnwa IstZust3'")
               If drFind.Length > 0 Then
                   ' Datatype is shared by the four lookups and is not reset between them. A
                   ' column with no matching row therefore keeps the value read for the column
                   ' before it, which makes the order of these lookups significant.
                   drFind = dtColumn.Select("TABLE_NAME = 'Wohnwa IstZust3' AND COLUMN_NAME = 'Hecki Lucke'")
                   If drFind.Length > 0 Then Datatype = CInt(drFind(0)("DATA_TYPE"))
                   ' Example: if 'Hecki Lucke' reads 3 and 'Luxus Lucke' reads 5, HeckLucke is
                   ' False and LuxusLucke is True. Of these two, only 'Luxus Lucke' is then
                   ' altered.
                   HeckLucke = Datatype <> 3

                   drFind = dtColumn.Select("TABLE_NAME = 'Wohnwa IstZust3' AND COLUMN_NAME = 'Luxus Lucke'")
                   If drFind.Length > 0 Then Datatype = CInt(drFind(0)("DATA_TYPE"))
                   LuxusLucke = Datatype <> 3

                   drFind = dtColumn.Select("TABLE_NAME = 'Wohnwa IstZust3' AND COLUMN_NAME = 'Schiebe Lucke'")
                   If drFind.Length > 0 Then Datatype = CInt(drFind(0)("DATA_TYPE"))
                   Schiebelucke = Datatype <> 3

                   drFind = dtColumn.Select("TABLE_NAME = 'Wohnwa IstZust3' AND COLUMN_NAME = 'Andere Lucke'")
                   If drFind.Length > 0 Then Datatype = CInt(drFind(0)("DATA_TYPE"))
                   andereLucke = Datatype <> 3


                   ' Textfield1 again marks the pair of text columns, as in steps 109 and 110.
                   drFind = dtColumn.Select("TABLE_NAME = 'Wohnwa IstZust3' AND COLUMN_NAME = 'Textfield1'")
                   If drFind.Length <= 0 Then txt_neuFeld = True


                   If HeckLucke = True Then
                       strStep = "Checking DATATYPE"

                       strColumn = "Hecki Lucke"

                       If g_nDatabaseType = enumDatabaseType.Access Then
                           ' Access LONG and SQL Server int both hold a 32-bit integer. ALTER
                           ' COLUMN converts the stored values in place, and a value that cannot
                           ' be converted makes the database reject the statement.
                           strQ = "ALTER TABLE [" & strTable & "] ALTER COLUMN [" & strColumn & "] LONG;"

                       ElseIf g_nDatabaseType = enumDatabaseType.SQLServer Then
                           strQ = "ALTER TABLE dbo.[" & strTable & "] ALTER COLUMN [" & strColumn & "] [int];"
                       End If

                       BLLDF.ExecuteSQL(enumExecuteType.ExecuteNonQuery, strQ)

                   End If

                   If LuxusLucke = True Then
                       strStep = "Checking DATATYPE"

                       strColumn = "Luxus Lucke"

                       If g_nDatabaseType = enumDatabaseType.Access Then
                           strQ = "ALTER TABLE [" & strTable & "] ALTER COLUMN [" & strColumn & "] LONG;"

                       ElseIf g_nDatabaseType = enumDatabaseType.SQLServer Then
                           strQ = "ALTER TABLE dbo.[" & strTable & "] ALTER COLUMN [" & strColumn & "] [int];"
                       End If

                       BLLDF.ExecuteSQL(enumExecuteType.ExecuteNonQuery, strQ)

                   End If

                   If Schiebelucke = True Then
                       strStep = "Checking DATATYPE"

                       strColumn = "Schiebe Lucke"

                       If g_nDatabaseType = enumDatabaseType.Access Then
                           strQ = "ALTER TABLE [" & strTable & "] ALTER COLUMN [" & strColumn & "] LONG;"

                       ElseIf g_nDatabaseType = enumDatabaseType.SQLServer Then
                           strQ = "ALTER TABLE dbo.[" & strTable & "] ALTER COLUMN [" & strColumn & "] [int];"
                       End If

                       BLLDF.ExecuteSQL(enumExecuteType.ExecuteNonQuery, strQ)

                   End If

                   If andereLucke = True Then
                       strStep = "Checking DATATYPE"

                       strColumn = "Andere Lucke"

                       If g_nDatabaseType = enumDatabaseType.Access Then
                           strQ = "ALTER TABLE [" & strTable & "] ALTER COLUMN [" & strColumn & "] LONG;"

                       ElseIf g_nDatabaseType = enumDatabaseType.SQLServer Then
                           strQ = "ALTER TABLE dbo.[" & strTable & "] ALTER COLUMN [" & strColumn & "] [int];"
                       End If

                       BLLDF.ExecuteSQL(enumExecuteType.ExecuteNonQuery, strQ)

                   End If


                   ' The text fields are handled after all four type changes, so they are added
                   ' only when none of those changes threw.
                   If txt_neuFeld = True Then

                       strColumn = "Textfield1"
                       If g_nDatabaseType = enumDatabaseType.Access Then
                           strQ = "ALTER TABLE [" & strTable & "] ADD COLUMN [" & strColumn & "] TEXT(50);"

                       ElseIf g_nDatabaseType = enumDatabaseType.SQLServer Then
                           strQ = "ALTER TABLE dbo.[" & strTable & "] ADD [" & strColumn & "] [NVARCHAR](50)"
                       End If

                       BLLDF.ExecuteSQL(enumExecuteType.ExecuteNonQuery, strQ)

                       strColumn = "Textfield2"
                       If g_nDatabaseType = enumDatabaseType.Access Then
                           strQ = "ALTER TABLE [" & strTable & "] ADD COLUMN [" & strColumn & "] TEXT(50);"

                       ElseIf g_nDatabaseType = enumDatabaseType.SQLServer Then
                           strQ = "ALTER TABLE dbo.[" & strTable & "] ADD [" & strColumn & "] [NVARCHAR](50)"
                       End If

                       BLLDF.ExecuteSQL(enumExecuteType.ExecuteNonQuery, strQ)

                   End If
               End If


               Check111 = True
           Catch ex As Exception

           End Try

       End Function

       '04.01.16 Wohnwagen Schutzdach, neue Felder vo hi, Abstutzung vo und hi, Textfelder
       Private Function Check112() As Boolean

           ' Adds four integer columns ('Feld vo', 'Feld hi', 'Abstutzung vo', 'Abstutzung hi')
           ' and two 50-character text columns to 'Wohnwagen Schutzdach'. 'Feld vo' marks the
           ' integer group and Textfield1 marks the text group. Each group is added whole when its
           ' marker is missing.
           Dim feld_vo, txt_neuFeld As Boolean
           Dim dvColumn As DataView
           Dim drFind() As DataRow

           Dim strStep As String = String.Empty
           Dim strVersion As String = String.Empty
           Dim strTable As String = String.Empty
           Dim strColumn As String = String.Empty
           Dim strQ As String = ""

           dvColumn = Nothing

           Try

               '***
               '*** Check Tables and fields
               '***
               '*** Update # 112
               '*** 04.01.16 Wohnwagen Schutzdach, neue Felder vo hi, Abstutzung vo und hi
               '***

               strVersion = "112"
               strTable = "Wohnwagen Schutzdach"
               drFind = dtColumn.Select("TABLE_NAME = 'Wohnwagen Schutzdach'")
               If drFind.Length > 0 Then
                   ' Example: a table that has 'Feld vo' but not Textfield1 gets only the two text
                   ' columns, in two statements.
                   drFind = dtColumn.Select("TABLE_NAME = 'Wohnwagen Schutzdach' AND COLUMN_NAME = 'Feld vo'")
                   If drFind.Length <= 0 Then feld_vo = True
                   drFind = dtColumn.Select("TABLE_NAME = 'Wohnwagen Schutzdach' AND COLUMN_NAME = 'Textfield1'")
                   If drFind.Length <= 0 Then txt_neuFeld = True

                   ' 'Feld vo' is added first among the four, so once it exists a later run skips
                   ' the whole integer group.
                   If feld_vo = True Then

                       strColumn = "Feld vo"
                       If g_nDatabaseType = enumDatabaseType.Access Then
                           ' LONG for Access and int for SQL Server are used for all four columns,
                           ' and no default is given, so existing rows receive no value.
                           strQ = "ALTER TABLE [" & strTable & "] ADD COLUMN [" & strColumn & "] LONG;"
                       ElseIf g_nDatabaseType = enumDatabaseType.SQLServer Then
                           strQ = "ALTER TABLE dbo.[" & strTable & "] ADD [" & strColumn & "] [int];"
                       End If

                       BLLDF.ExecuteSQL(enumExecuteType.ExecuteNonQuery, strQ)

                       strColumn = "Feld hi"
                       If g_nDatabaseType = enumDatabaseType.Access Then
                           strQ = "ALTER TABLE [" & strTable & "] ADD COLUMN [" & strColumn & "] LONG;"
                       ElseIf g_nDatabaseType = enumDatabaseType.SQLServer Then
                           strQ = "ALTER TABLE dbo.[" & strTable & "] ADD [" & strColumn & "] [int];"
                       End If

                       BLLDF.ExecuteSQL(enumExecuteType.ExecuteNonQuery, strQ)

                       strColumn = "Abstutzung vo"
                       If g_nDatabaseType = enumDatabaseType.Access Then
                           strQ = "ALTER TABLE [" & strTable & "] ADD COLUMN [" & strColumn & "] LONG;"
                       ElseIf g_nDatabaseType = enumDatabaseType.SQLServer Then
                           strQ = "ALTER TABLE dbo.[" & strTable & "] ADD [" & strColumn & "] [int];"
                       End If

                       BLLDF.ExecuteSQL(enumExecuteType.ExecuteNonQuery, strQ)

                       strColumn = "Abstutzung hi"
                       If g_nDatabaseType = enumDatabaseType.Access Then
                           strQ = "ALTER TABLE [" & strTable & "] ADD COLUMN [" & strColumn & "] LONG;"
                       ElseIf g_nDatabaseType = enumDatabaseType.SQLServer Then
                           strQ = "ALTER TABLE dbo.[" & strTable & "] ADD [" & strColumn & "] [int];"
                       End If

                       BLLDF.ExecuteSQL(enumExecuteType.ExecuteNonQuery, strQ)

                   End If

                   ' The text pair is handled after the integer group, so a failure among the
                   ' integer adds ends the step before any text field is added.
                   If txt_neuFeld = True Then

                       strColumn = "Textfield1"
                       If g_nDatabaseType = enumDatabaseType.Access Then
                           strQ = "ALTER TABLE [" & strTable & "] ADD COLUMN [" & strColumn & "] TEXT(50);"

                       ElseIf g_nDatabaseType = enumDatabaseType.SQLServer Then
                           strQ = "ALTER TABLE dbo.[" & strTable & "] ADD [" & strColumn & "] [NVARCHAR](50)"
                       End If

                       BLLDF.ExecuteSQL(enumExecuteType.ExecuteNonQuery, strQ)

                       strColumn = "Textfield2"
                       If g_nDatabaseType = enumDatabaseType.Access Then
                           strQ = "ALTER TABLE [" & strTable & "] ADD COLUMN [" & strColumn & "] TEXT(50);"

                       ElseIf g_nDatabaseType = enumDatabaseType.SQLServer Then
                           strQ = "ALTER TABLE dbo.[" & strTable & "] ADD [" & strColumn & "] [NVARCHAR](50)"
                       End If

                       BLLDF.ExecuteSQL(enumExecuteType.ExecuteNonQuery, strQ)

                   End If
               End If


               ' True is set after both groups, including when the table is absent. The empty
               ' Catch yields False on any failure.
               Check112 = True
           Catch ex As Exception

           End Try

       End Function



   End Class

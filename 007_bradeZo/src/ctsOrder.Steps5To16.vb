' Schema upgrade steps 5 to 16 for the order module, each run as a private CheckN function on the
' same partial class. Every step looks up table and column names in the dtColumn schema snapshot
' (Check8 also looks up index names in dtIndex). It then sends ALTER TABLE or CREATE INDEX
' statements through BLLDF.ExecuteSQL on the First connection, but only for what is missing or
' differs. g_nDatabaseType picks the SQL dialect: 0 builds Access (Jet) DDL with ADD COLUMN, TEXT,
' LONG, SHORT and MEMO, and the other branch builds SQL Server DDL with bracketed types. Nothing
' here refreshes dtColumn, so every decision in a step rests on the snapshot as it stood before
' that step ran. A step returns True only when its whole body completes; any exception is
' swallowed and gives False, and statements already executed in that step stay applied.
Imports melraNo

Partial Public Class ctsOrder

#Region "globalVariable declaration"

#End Region

#Region "declare table variable"

#End Region


#Region "check5(Add Orhcusnumok,Orhnumdel,Orhdateinv,Orhjounum,Orhcontact,Orhusestockaccount,Orhcurrency field in MLO002)"
    ''' <summary>
    ''' Adds up to seven order-header columns to MLO002. All seven lookups run first and set
    ''' independent flags, and then each missing column is added on its own. A table that already
    ''' has, say, Orhnumdel and Orhcurrency gets only the other five ALTERs. A failed ALTER jumps to
    ''' the Catch and skips the ones after it.
    ''' </summary>
    Private Function Check5() As Boolean
        Dim bCheckField1, bCheckField2, bCheckField3, bCheckField4, bCheckField5, bCheckField6, bCheckField7 As Boolean
        Dim drTemp() As DataRow
        Dim g_sField, g_sSql, g_sMessage As String
        Dim g_sChapter As String = "5"

        Dim g_sTableMLO002 As String = "MLO002"

        Try

            '34/----new fields
            drTemp = dtColumn.Select("TABLE_NAME = 'MLO002' AND COLUMN_NAME = 'Orhcusnumok'")
            ' DataTable.Select returns a zero-length array on no match rather than Nothing, so
            ' reading Length here cannot fail on a miss; zero rows means the column is absent from
            ' the snapshot.
            If drTemp.Length <= 0 Then
                bCheckField1 = True
            End If
            drTemp = dtColumn.Select("TABLE_NAME = 'MLO002' AND COLUMN_NAME = 'Orhnumdel'")
            If drTemp.Length <= 0 Then
                bCheckField2 = True
            End If

            '36
            drTemp = dtColumn.Select("TABLE_NAME = 'MLO002' AND COLUMN_NAME = 'Orhdateinv'")
            If drTemp.Length <= 0 Then
                bCheckField3 = True
            End If

            '37
            drTemp = dtColumn.Select("TABLE_NAME = 'MLO002' AND COLUMN_NAME = 'Orhjounum'")
            If drTemp.Length <= 0 Then
                bCheckField4 = True
            End If

            '38
            drTemp = dtColumn.Select("TABLE_NAME = 'MLO002' AND COLUMN_NAME = 'Orhcontact'")
            If drTemp.Length <= 0 Then
                bCheckField5 = True
            End If

            '41
            drTemp = dtColumn.Select("TABLE_NAME = 'MLO002' AND COLUMN_NAME = 'Orhusestockaccount'")
            If drTemp.Length <= 0 Then
                bCheckField6 = True
            End If

            '42
            drTemp = dtColumn.Select("TABLE_NAME = 'MLO002' AND COLUMN_NAME = 'Orhcurrency'")
            If drTemp.Length <= 0 Then
                bCheckField7 = True
            End If

            g_sMessage = "Adding Field"

            '34
            If bCheckField1 = True Then
                g_sField = "Orhcusnumok"
                If g_nDatabaseType = 0 Then
                    ' Access gets a nullable BIT with default 0. SQL Server gets NOT NULL DEFAULT
                    ' 0, and because the column is NOT NULL, SQL Server fills every existing row
                    ' with 0 as the column is added.
                    g_sSql = "ALTER TABLE MLO002 ADD COLUMN Orhcusnumok BIT DEFAULT 0 NULL;"
                Else
                    g_sSql = "ALTER TABLE MLO002 ADD Orhcusnumok [bit] NOT NULL DEFAULT 0;"
                End If
                ' Any return value of ExecuteSQL is ignored; only an exception ends the step
                ' early.
                BLLDF.ExecuteSQL(First, g_sSql)
            End If

            '35
            If bCheckField2 = True Then
                g_sField = "Orhnumdel"
                If g_nDatabaseType = 0 Then
                    ' LONG is the Access 32-bit integer and pairs with [int] on SQL Server; the
                    ' same pairing is used for Orhjounum, Orhcontact and Cusacokey.
                    g_sSql = "ALTER TABLE MLO002 ADD COLUMN Orhnumdel LONG;"
                Else
                    g_sSql = "ALTER TABLE MLO002 ADD Orhnumdel [int];"
                End If
                BLLDF.ExecuteSQL(First, g_sSql)
            End If

            '36
            If bCheckField3 = True Then
                g_sField = "Orhdateinv"
                If g_nDatabaseType = 0 Then
                    ' DATE on Access pairs with [datetime] on SQL Server; neither form gives a
                    ' default, so existing rows hold NULL.
                    g_sSql = "ALTER TABLE MLO002 ADD COLUMN Orhdateinv DATE;"
                Else
                    g_sSql = "ALTER TABLE MLO002 ADD Orhdateinv [datetime];"
                End If
                BLLDF.ExecuteSQL(First, g_sSql)
            End If

            '37
            If bCheckField4 = True Then
                g_sField = "Orhjounum"
                If g_nDatabaseType = 0 Then
                    g_sSql = "ALTER TABLE MLO002 ADD COLUMN Orhjounum LONG;"
                Else
                    g_sSql = "ALTER TABLE MLO002 ADD Orhjounum [int];"
                End If
                BLLDF.ExecuteSQL(First, g_sSql)
            End If

            '38
            If bCheckField5 = True Then
                g_sField = "Orhcontact"
                If g_nDatabaseType = 0 Then
                    g_sSql = "ALTER TABLE MLO002 ADD COLUMN Orhcontact LONG;"
                Else
                    g_sSql = "ALTER TABLE MLO002 ADD Orhcontact [int];"
                End If
                BLLDF.ExecuteSQL(First, g_sSql)
            End If

            '41
            If bCheckField6 = True Then
                g_sField = "Orhusestockaccount"
                If g_nDatabaseType = 0 Then
                    g_sSql = "ALTER TABLE MLO002 ADD COLUMN Orhusestockaccount BIT DEFAULT 0 NULL;"
                Else
                    g_sSql = "ALTER TABLE MLO002 ADD Orhusestockaccount [bit] NOT NULL DEFAULT 0;"
                End If
                BLLDF.ExecuteSQL(First, g_sSql)
            End If

            '42
            If bCheckField7 = True Then
                g_sField = "Orhcurrency"
                If g_nDatabaseType = 0 Then
                    ' Three-character text column; both TEXT(3) and [nvarchar](3) cap the value at
                    ' 3 characters, enough for a code such as EUR.
                    g_sSql = "ALTER TABLE MLO002 ADD COLUMN Orhcurrency TEXT(3);"
                Else
                    g_sSql = "ALTER TABLE MLO002 ADD Orhcurrency [nvarchar](3);"
                End If
                BLLDF.ExecuteSQL(First, g_sSql)
            End If

            ' Reached only when every lookup and ALTER above succeeded; otherwise the function
            ' result stays at the Boolean default False.
            Check5 = True


        Catch ex As Exception

        End Try

    End Function

#End Region

#Region "check6(Add Ordqtynewdel as double in MLO003)"

    ''' <summary>
    ''' Adds the single Ordqtynewdel column to MLO003 as a double-precision number: DOUBLE on Access
    ''' and [float] on SQL Server, which defaults to 8 bytes. This step does not first test that
    ''' MLO003 exists, so on a missing table the ALTER itself throws and the step returns False.
    ''' </summary>
    Private Function Check6() As Boolean
        Dim bCheckField As Boolean
        Dim g_sField, g_sSql, g_sMessage As String
        Dim g_sChapter As String = "6"

        Dim g_sTableESO003 As String = "MLO003"

        Try

            Dim drTemp() As DataRow
            '15
            drTemp = dtColumn.Select("TABLE_NAME = 'MLO003' AND COLUMN_NAME = 'Ordqtynewdel'")
            If drTemp.Length <= 0 Then
                bCheckField = True
            End If

            If bCheckField = True Then
                g_sMessage = "Adding Field"

                g_sField = "Ordqtynewdel"
                If g_nDatabaseType = 0 Then
                    g_sSql = "ALTER TABLE MLO003 ADD COLUMN Ordqtynewdel DOUBlE;"
                Else
                    g_sSql = "ALTER TABLE MLO003 ADD Ordqtynewdel [float];"
                End If
                BLLDF.ExecuteSQL(First, g_sSql)
            End If

            Check6 = True

        Catch ex As Exception

        End Try

    End Function
#End Region

#Region "check7(Add Orhopen, Orhclose and Orhsplitinv fields in MLO002)"
    ''' <summary>
    ''' Adds the three flag columns Orhopen, Orhclose and Orhsplitinv to MLO002. Each is looked up
    ''' and added independently as a bit with default 0, so any subset that is already present is
    ''' left untouched.
    ''' </summary>
    Private Function Check7() As Boolean
        Dim bCheckField1, bCheckField2, bCheckField3 As Boolean
        Dim drTemp() As DataRow
        Dim g_sField, g_sSql, g_sMessage As String
        Dim g_sChapter As String = "7"

        Dim g_sTableMLO002 As String = "MLO002"
        Try

            drTemp = dtColumn.Select("TABLE_NAME = 'MLO002' AND COLUMN_NAME = 'Orhopen'")
            If drTemp.Length <= 0 Then
                bCheckField1 = True
            End If

            drTemp = dtColumn.Select("TABLE_NAME = 'MLO002' AND COLUMN_NAME = 'Orhclose'")
            If drTemp.Length <= 0 Then
                bCheckField2 = True
            End If
            drTemp = dtColumn.Select("TABLE_NAME = 'MLO002' AND COLUMN_NAME = 'Orhsplitinv'")
            If drTemp.Length <= 0 Then
                bCheckField3 = True
            End If

            g_sMessage = "Adding Field"

            If bCheckField1 = True Then
                g_sField = "Orhopen"
                If g_nDatabaseType = 0 Then
                    g_sSql = "ALTER TABLE MLO002 ADD COLUMN Orhopen BIT DEFAULT 0 NULL;"
                Else
                    g_sSql = "ALTER TABLE MLO002 ADD Orhopen [bit] NOT NULL DEFAULT 0;"
                End If
                BLLDF.ExecuteSQL(First, g_sSql)
            End If

            If bCheckField2 = True Then
                g_sField = "Orhclose"
                If g_nDatabaseType = 0 Then
                    g_sSql = "ALTER TABLE MLO002 ADD COLUMN Orhclose BIT DEFAULT 0 NULL;"
                Else
                    g_sSql = "ALTER TABLE MLO002 ADD Orhclose [bit] NOT NULL DEFAULT 0;"
                End If
                BLLDF.ExecuteSQL(First, g_sSql)
            End If

            If bCheckField3 = True Then
                g_sField = "Orhsplitinv"
                If g_nDatabaseType = 0 Then
                    g_sSql = "ALTER TABLE MLO002 ADD COLUMN Orhsplitinv BIT DEFAULT 0 NULL;"
                Else
                    g_sSql = "ALTER TABLE MLO002 ADD Orhsplitinv [bit] NOT NULL DEFAULT 0;"
                End If
                BLLDF.ExecuteSQL(First, g_sSql)
            End If

            Check7 = True


        Catch ex As Exception

        End Try
    End Function
#End Region

#Region "check8(Add Description2 in Shipment Codes)"

    ''' <summary>
    ''' Works on a table whose name contains a space, which is why every statement brackets it as
    ''' [Shipment Codes]. When the snapshot has no column rows for that table at all, the whole step
    ''' is skipped and still returns True. Otherwise it adds a 50-character Description2 column. If
    ''' dtIndex has no ShipmentKey entry for the table, it also creates a ShipmentKey index on
    ''' Description.
    ''' </summary>
    Private Function Check8() As Boolean
        Dim bCheckField1, bCheckField2 As Boolean
        Dim g_sMessage As String = String.Empty
        Dim g_sChapter As String = String.Empty
        Dim g_sField As String = String.Empty
        Dim g_sTable As String = String.Empty
        Dim g_sSql As String = ""
        Dim dvIndex As DataView = Nothing

        Try
            g_sChapter = "8"

            g_sTable = "Shipment Codes"

            Dim drTemp() As DataRow
            drTemp = dtColumn.Select("TABLE_NAME = 'Shipment Codes'")
            If drTemp.Length > 0 Then
                '15

                drTemp = dtColumn.Select("TABLE_NAME = 'Shipment Codes' AND COLUMN_NAME = 'Description2'")
                If drTemp.Length <= 0 Then
                    bCheckField1 = True
                End If
                '5
                g_sField = "ShipmentKey"
                Try
                    ' Any exception from this index lookup is discarded; drTemp then still holds
                    ' the Description2 result from the previous Select, and the Length test below
                    ' reads that array.
                    drTemp = dtIndex.Select("INDEX_NAME = '" & g_sField & "' AND TABLE_NAME ='" & g_sTable & "'")
                Catch ex As Exception

                End Try


                If drTemp.Length <= 0 Then
                    bCheckField2 = True
                End If

                '----------------------------------------------------------start updating-------------------------------------------------------------------
                If bCheckField1 = True Then
                    g_sMessage = "Checking DATATYPE"
                    g_sField = "Description2"
                    '15
                    If g_nDatabaseType = 0 Then
                        g_sSql = "ALTER TABLE [Shipment Codes] ADD COLUMN [" + g_sField + "] TEXT(50);"
                    Else
                        g_sSql = "ALTER TABLE [Shipment Codes] ADD [" + g_sField + "] [nvarchar](50);"
                    End If
                    BLLDF.ExecuteSQL(First, g_sSql)
                End If

                g_sField = "ShipmentKey"
                If bCheckField2 = True Then
                    '5
                    If g_nDatabaseType = 0 Then
                        g_sSql = "CREATE INDEX ShipmentKey ON [Shipment Codes] (Description)"
                    Else
                        ' The SQL Server form places the index on the PRIMARY filegroup; neither
                        ' form is UNIQUE, so duplicate descriptions remain allowed.
                        g_sSql = "CREATE NONCLUSTERED INDEX ShipmentKey ON [Shipment Codes] (Description) ON [PRIMARY]"
                    End If
                    BLLDF.ExecuteSQL(First, g_sSql)
                End If
            End If

            ' Also reached when the table is absent, so True means that nothing failed, not that
            ' something changed.
            Check8 = True

        Catch ex As Exception

        End Try
    End Function
#End Region

#Region "Check9(Update MLG004 table)"
    ''' <summary>
    ''' Adds VAT text columns to MLG004, but only when the table appears in the snapshot. Only
    ''' Vattext2 is looked up. When it is missing, both Vattext2 and Vattext3 are added as
    ''' 30-character text, so a table that already has Vattext2 is never checked for Vattext3.
    ''' </summary>
    Private Function Check9() As Boolean
        Dim bCheckField1 As Boolean
        Dim g_sMessage As String = String.Empty
        Dim g_sChapter As String = String.Empty
        Dim g_sField As String = String.Empty
        Dim g_sTable As String = String.Empty
        Dim g_sSql As String = ""
        Dim dvIndex As DataView = Nothing

        Try
            g_sChapter = "9"

            g_sTable = "MLG004"

            Dim drTemp() As DataRow
            drTemp = dtColumn.Select("TABLE_NAME = 'MLG004'")
            If drTemp.Length > 0 Then
                '15
                drTemp = dtColumn.Select("TABLE_NAME = 'MLG004' AND COLUMN_NAME = 'Vattext2'")
                If drTemp.Length <= 0 Then
                    bCheckField1 = True
                End If

                If bCheckField1 = True Then
                    g_sMessage = "Checking DATATYPE"
                    g_sField = "Vattext2"
                    '15
                    If g_nDatabaseType = 0 Then
                        g_sSql = "ALTER TABLE [" & g_sTable & "] ADD COLUMN [" & g_sField & "] TEXT(30);"
                    ElseIf g_nDatabaseType = 1 Then
                        ' Only the SQL Server statement qualifies the table with the dbo schema;
                        ' the Access statement names the table alone.
                        g_sSql = "ALTER TABLE dbo.[" & g_sTable & "] ADD [" & g_sField & "] [NVARCHAR](30)"
                    End If
                    BLLDF.ExecuteSQL(First, g_sSql)
                    '-------------------------------------------------------------------------------------------------------------------------------------

                    g_sField = "Vattext3"
                    '15
                    If g_nDatabaseType = 0 Then
                        g_sSql = "ALTER TABLE [" & g_sTable & "] ADD COLUMN [" & g_sField & "] TEXT(30);"
                    ElseIf g_nDatabaseType = 1 Then
                        g_sSql = "ALTER TABLE dbo.[" & g_sTable & "] ADD [" & g_sField & "] [NVARCHAR](30)"
                    End If
                    ' Vattext3 is attempted only after the Vattext2 ALTER returned without an
                    ' exception, so Vattext3 never exists without Vattext2 from this step.
                    BLLDF.ExecuteSQL(First, g_sSql)

                End If

            End If

            Check9 = True

        Catch ex As Exception

        End Try

    End Function
#End Region

#Region "check10(Modify Report Names table (add Copies in Report Names table))"

    ''' <summary>
    ''' Adds a Copies column to [Report Names] as a 16-bit integer: SHORT on Access and SMALLINT on
    ''' SQL Server, with a range of -32768 to 32767. No default is given, so existing rows hold NULL
    ''' in the new column.
    ''' </summary>
    Private Function Check10() As Boolean

        Dim bCheckField1 As Boolean
        Dim g_sMessage As String = String.Empty
        Dim g_sChapter As String = String.Empty
        Dim g_sField As String = String.Empty
        Dim g_sTable As String = String.Empty
        Dim g_sSql As String = ""
        Dim dvIndex As DataView = Nothing

        Try
            g_sChapter = "10"

            g_sTable = "Report Names"

            Dim drTemp() As DataRow
            drTemp = dtColumn.Select("TABLE_NAME = 'Report Names'")
            If drTemp.Length > 0 Then
                '15

                drTemp = dtColumn.Select("TABLE_NAME = 'Report Names' AND COLUMN_NAME = 'Copies'")
                If drTemp.Length <= 0 Then
                    bCheckField1 = True
                End If

                If bCheckField1 = True Then
                    g_sMessage = "Checking DATATYPE"
                    g_sField = "Copies"
                    '15
                    If g_nDatabaseType = 0 Then
                        g_sSql = "ALTER TABLE [" & g_sTable & "] ADD COLUMN [" & g_sField & "] SHORT;"
                    ElseIf g_nDatabaseType = 1 Then
                        g_sSql = "ALTER TABLE dbo.[" & g_sTable & "] ADD [" & g_sField & "] [SMALLINT]"
                    End If
                    BLLDF.ExecuteSQL(First, g_sSql)
                End If

            End If

            Check10 = True

        Catch ex As Exception

        End Try

    End Function
#End Region

#Region "check11(Add orhacctn3,orhacctn4 ,orhbesrprinted and orhpurchasenum in MLO002 orhacctn3, orhacctn4 ,orhbesrprinted,orhpurchasenum)"
    ''' <summary>
    ''' Adds four columns to MLO002 but tests only two names. A missing Orhbesrprinted triggers the
    ''' addition of Orhacctn3 and Orhacctn4 as 10-character text, plus Orhbesrprinted itself as a
    ''' bit defaulting to 0. Orhacctn3 and Orhacctn4 are never looked up themselves. Orhpurchasenum,
    ''' as 25-character text, is tested and added separately.
    ''' </summary>
    Private Function Check11() As Boolean
        Dim bCheckField1, bCheckField2 As Boolean
        Dim g_sMessage As String = String.Empty
        Dim g_sChapter As String = String.Empty
        Dim g_sField As String = String.Empty
        Dim g_sTable As String = String.Empty
        Dim g_sSql As String = ""
        Dim dvIndex As DataView = Nothing

        Try
            g_sChapter = "11"

            g_sTable = "MLO002"

            Dim drTemp() As DataRow
            drTemp = dtColumn.Select("TABLE_NAME = 'MLO002'")
            If drTemp.Length > 0 Then
                '15

                drTemp = dtColumn.Select("TABLE_NAME = 'MLO002' AND COLUMN_NAME = 'Orhbesrprinted'")
                If drTemp.Length <= 0 Then
                    bCheckField1 = True
                End If

                drTemp = dtColumn.Select("TABLE_NAME = 'MLO002' AND COLUMN_NAME = 'Orhpurchasenum'")
                If drTemp.Length <= 0 Then
                    bCheckField2 = True
                End If

                ' Orhbesrprinted is added last in this group, so it ends up present only when the
                ' two account columns before it were added without an exception.
                If bCheckField1 = True Then
                    g_sField = "Orhacctn3"
                    If g_nDatabaseType = 0 Then
                        g_sSql = "ALTER TABLE [" & g_sTable & "] ADD COLUMN [" & g_sField & "] TEXT(10);"
                    ElseIf g_nDatabaseType = 1 Then
                        g_sSql = "ALTER TABLE dbo.[" & g_sTable & "] ADD [" & g_sField & "] [nvarchar](10);"
                    End If

                    BLLDF.ExecuteSQL(First, g_sSql)

                    g_sField = "Orhacctn4"
                    If g_nDatabaseType = 0 Then
                        g_sSql = "ALTER TABLE [" & g_sTable & "] ADD COLUMN [" & g_sField & "] TEXT(10);"
                    ElseIf g_nDatabaseType = 1 Then
                        g_sSql = "ALTER TABLE dbo.[" & g_sTable & "] ADD [" & g_sField & "] [nvarchar](10);"
                    End If

                    BLLDF.ExecuteSQL(First, g_sSql)

                    g_sField = "Orhbesrprinted"
                    If g_nDatabaseType = 0 Then
                        g_sSql = "ALTER TABLE [" & g_sTable & "] ADD COLUMN [" & g_sField & "] BIT DEFAULT 0 NULL;"
                    ElseIf g_nDatabaseType = 1 Then
                        g_sSql = "ALTER TABLE dbo.[" & g_sTable & "] ADD [" & g_sField & "] [bit] NOT NULL DEFAULT 0;"
                    End If

                    BLLDF.ExecuteSQL(First, g_sSql)

                End If

                If bCheckField2 = True Then
                    g_sField = "Orhpurchasenum"
                    If g_nDatabaseType = 0 Then
                        g_sSql = "ALTER TABLE [" & g_sTable & "] ADD COLUMN [" & g_sField & "] TEXT(25);"
                    ElseIf g_nDatabaseType = 1 Then
                        g_sSql = "ALTER TABLE dbo.[" & g_sTable & "] ADD [" & g_sField & "] [nvarchar](25);"
                    End If

                    BLLDF.ExecuteSQL(First, g_sSql)

                End If

            End If

            Check11 = True

        Catch ex As Exception

        End Try
    End Function
#End Region

#Region "check12(Modify some fields in MLC001 (cuscurrency,cusacokey,cuspricecat,cusremindlevel,cashpay,cusbranch))"
    ''' <summary>
    ''' Extends the customer table MLC001. A missing Cusremindlevel stands for a group of four:
    ''' Cuscurrency, Cusacokey, Cuspricecat and Cusremindlevel are added in that order, and
    ''' Cuscurrency is then filled from the company currency. CashPay and Cusbranch are each tested
    ''' and added on their own.
    ''' </summary>
    Private Function Check12() As Boolean
        Dim bCheckField1, bCheckField2, bCheckField3 As Boolean
        Dim g_sMessage As String = String.Empty
        Dim g_sChapter As String = String.Empty
        Dim g_sField As String = String.Empty
        Dim g_sTable As String = String.Empty
        Dim g_sSql As String = ""
        Dim dvIndex As DataView = Nothing

        Try
            g_sChapter = "12"

            g_sTable = "MLC001"

            Dim drTemp() As DataRow
            drTemp = dtColumn.Select("TABLE_NAME = 'MLC001'")
            If drTemp.Length > 0 Then
                '15

                drTemp = dtColumn.Select("TABLE_NAME = 'MLC001' AND COLUMN_NAME = 'Cusremindlevel'")
                If drTemp.Length <= 0 Then
                    bCheckField1 = True
                End If

                drTemp = dtColumn.Select("TABLE_NAME = 'MLC001' AND COLUMN_NAME = 'CashPay'")
                If drTemp.Length <= 0 Then
                    bCheckField2 = True
                End If

                drTemp = dtColumn.Select("TABLE_NAME = 'MLC001' AND COLUMN_NAME = 'Cusbranch'")
                If drTemp.Length <= 0 Then
                    bCheckField3 = True
                End If

                If bCheckField1 = True Then
                    g_sField = "Cuscurrency"
                    If g_nDatabaseType = 0 Then
                        g_sSql = "ALTER TABLE [" & g_sTable & "] ADD COLUMN [" & g_sField & "] TEXT(10);"
                    ElseIf g_nDatabaseType = 1 Then
                        g_sSql = "ALTER TABLE dbo.[" & g_sTable & "] ADD [" & g_sField & "] [nvarchar](10);"
                    End If

                    BLLDF.ExecuteSQL(First, g_sSql)

                    g_sField = "Cusacokey"
                    If g_nDatabaseType = 0 Then
                        g_sSql = "ALTER TABLE [" & g_sTable & "] ADD COLUMN [" & g_sField & "] LONG;"
                    ElseIf g_nDatabaseType = 1 Then
                        g_sSql = "ALTER TABLE dbo.[" & g_sTable & "] ADD [" & g_sField & "] [int];"
                    End If

                    BLLDF.ExecuteSQL(First, g_sSql)

                    g_sField = "Cuspricecat"
                    If g_nDatabaseType = 0 Then
                        ' SHORT on Access pairs with SMALLINT on SQL Server; Cuspricecat,
                        ' Cusremindlevel and Cusbranch all use this pairing with no default.
                        g_sSql = "ALTER TABLE [" & g_sTable & "] ADD COLUMN [" & g_sField & "] SHORT;"
                    ElseIf g_nDatabaseType = 1 Then
                        g_sSql = "ALTER TABLE dbo.[" & g_sTable & "] ADD [" & g_sField & "] [SMALLINT]"
                    End If

                    BLLDF.ExecuteSQL(First, g_sSql)

                    g_sField = "Cusremindlevel"
                    If g_nDatabaseType = 0 Then
                        g_sSql = "ALTER TABLE [" & g_sTable & "] ADD COLUMN [" & g_sField & "] SHORT;"
                    ElseIf g_nDatabaseType = 1 Then
                        g_sSql = "ALTER TABLE dbo.[" & g_sTable & "] ADD [" & g_sField & "] [SMALLINT]"
                    End If

                    BLLDF.ExecuteSQL(First, g_sSql)

                    ' The backfill runs only in the pass that adds the group. It sets the company
                    ' currency on rows whose Cuscurrency is NULL or an empty string, which right
                    ' after the ADD is every existing row; with a company currency of EUR, each
                    ' customer ends up with 'EUR'. The value passes through CheckForQuote before
                    ' going inside the quoted literal. The DirectCast throws InvalidCastException,
                    ' ending the step, when globalvars is not an innDatabase.
                    g_sSql = "UPDATE " & g_sTable & " SET " & g_sTable & ".Cuscurrency='" & CheckForQuote(DirectCast(globalvars, ixleNia.innDatabase).g_sCompanyCurrency) & "' "
                    g_sSql = g_sSql & "WHERE ((" & g_sTable & ".Cuscurrency Is Null)) OR ((" & g_sTable & ".Cuscurrency=''));"
                    BLLDF.ExecuteSQL(First, g_sSql)
                End If

                If bCheckField2 = True Then
                    g_sField = "CashPay"
                    If g_nDatabaseType = 0 Then
                        ' CashPay follows the same bit pattern as the order flags: nullable with
                        ' default 0 on Access, and NOT NULL DEFAULT 0 on SQL Server so existing
                        ' customers read 0.
                        g_sSql = "ALTER TABLE [" & g_sTable & "] ADD COLUMN [" & g_sField & "] BIT DEFAULT 0 NULL;"
                    ElseIf g_nDatabaseType = 1 Then
                        g_sSql = "ALTER TABLE dbo.[" & g_sTable & "] ADD [" & g_sField & "] [bit] NOT NULL DEFAULT 0;"
                    End If

                    BLLDF.ExecuteSQL(First, g_sSql)
                End If

                If bCheckField3 = True Then
                    g_sField = "Cusbranch"
                    If g_nDatabaseType = 0 Then
                        g_sSql = "ALTER TABLE [" & g_sTable & "] ADD COLUMN [" & g_sField & "] SHORT;"
                    ElseIf g_nDatabaseType = 1 Then
                        g_sSql = "ALTER TABLE dbo.[" & g_sTable & "] ADD [" & g_sField & "] [SMALLINT]"
                    End If

                    BLLDF.ExecuteSQL(First, g_sSql)
                End If
            End If

            Check12 = True

        Catch ex As Exception

        End Try
    End Function

#End Region

#Region "check13(Modify Cusplace to 30 characters in MLC001 and index it)"
    ''' <summary>
    ''' Resizes Cusplace in MLC001 to 30 characters and puts the unique index CusplaceKey on it. The
    ''' decision rests only on CHARACTER_MAXIMUM_LENGTH. A length of 20 gives bCheckField = True, so
    ''' both the ALTER COLUMN and the CREATE UNIQUE INDEX run; a length of 30 skips both. Once
    ''' Cusplace reads 30, this step issues nothing.
    ''' </summary>
    Private Function Check13() As Boolean
        Dim bCheckField As Boolean
        Dim g_sChapter As String = "13"
        Dim g_sField As String = String.Empty
        Dim g_sTable As String = "MLC001"
        Dim g_sMessage As String
        Dim g_sSql As String
        Dim g_nLen As Integer

        Try
            Dim drTemp() As DataRow
            drTemp = dtColumn.Select("TABLE_NAME = 'MLC001' AND COLUMN_NAME = 'Cusplace'")
            If drTemp.Length > 0 Then
                ' CInt throws on a DBNull length, which ends the step through the Catch. If the
                ' column is not in the snapshot at all, g_nLen keeps its default 0 and the resize
                ' is still attempted.
                g_nLen = CInt(drTemp(0).Item("CHARACTER_MAXIMUM_LENGTH"))
            End If
            bCheckField = Not (g_nLen = 30)

            If bCheckField = True Then
                g_sMessage = "Modify Field"
                g_sField = "Cusplace"
                If g_nDatabaseType = 0 Then

                    ' Both dialects use ALTER COLUMN here, and the SQL Server statement carries no
                    ' dbo prefix, unlike the later steps.
                    g_sSql = "ALTER TABLE [" & g_sTable & "] ALTER COLUMN [" & g_sField & "] TEXT(30);"
                Else

                    g_sSql = "ALTER TABLE [" & g_sTable & "] ALTER COLUMN [" & g_sField & "] [nvarchar](30);"
                End If
                BLLDF.ExecuteSQL(First, g_sSql)
                If g_nDatabaseType = 0 Then

                    ' Because the index is UNIQUE, the CREATE throws when two customers share a
                    ' Cusplace value; that exception lands in the Catch after the resize has
                    ' already been applied.
                    g_sSql = "CREATE UNIQUE INDEX CusplaceKey ON MLC001 (Cusplace)"
                Else

                    g_sSql = "CREATE UNIQUE NONCLUSTERED INDEX CusplaceKey ON MLC001 (Cusplace)"
                End If

                BLLDF.ExecuteSQL(First, g_sSql)
            End If
            Check13 = True
        Catch ex As Exception

        End Try
    End Function
#End Region

#Region "check14(Modify some fields in MLC001 (cusdisccat))"
    ''' <summary>
    ''' Adds Cusdisccat to MLC001 as a 16-bit integer with no default, only when MLC001 is present
    ''' in the snapshot and lacks that column.
    ''' </summary>
    Private Function Check14() As Boolean
        Dim bCheckField1 As Boolean
        Dim g_sMessage As String = String.Empty
        Dim g_sChapter As String = String.Empty
        Dim g_sField As String = String.Empty
        Dim g_sTable As String = String.Empty
        Dim g_sSql As String = ""
        Dim dvIndex As DataView = Nothing

        Try
            g_sChapter = "14"

            g_sTable = "MLC001"

            Dim drTemp() As DataRow
            drTemp = dtColumn.Select("TABLE_NAME = 'MLC001'")
            If drTemp.Length > 0 Then
                '15

                drTemp = dtColumn.Select("TABLE_NAME = 'MLC001' AND COLUMN_NAME = 'Cusdisccat'")
                If drTemp.Length <= 0 Then
                    bCheckField1 = True
                End If

                If bCheckField1 = True Then
                    g_sField = "Cusdisccat"
                    If g_nDatabaseType = 0 Then
                        g_sSql = "ALTER TABLE [" & g_sTable & "] ADD COLUMN [" & g_sField & "] SHORT;"
                    ElseIf g_nDatabaseType = 1 Then
                        g_sSql = "ALTER TABLE dbo.[" & g_sTable & "] ADD [" & g_sField & "] [SMALLINT]"
                    End If

                    BLLDF.ExecuteSQL(First, g_sSql)
                End If

            End If

            Check14 = True

        Catch ex As Exception

        End Try
    End Function
#End Region

#Region "Check15(Modified some fields in MLO003 (Ordarttext2 Memo, Ordoption))"
    ''' <summary>
    ''' Works on the order-line table MLO003. It converts Ordarttext2 to a long text type (MEMO on
    ''' Access, [ntext] on SQL Server) unless the snapshot already reports it as long. It also adds
    ''' an Ordoption bit column with default 0 when that column is absent. The two decisions are
    ''' made independently of each other.
    ''' </summary>
    Private Function Check15() As Boolean
        Dim bCheckField1, bCheckField2 As Boolean
        Dim dvIndex As DataView = Nothing
        Dim nArttext2Type As Int32
        Dim drTemp() As DataRow
        Dim g_sChapter As String = String.Empty
        Dim g_sField As String = String.Empty
        Dim g_sMessage As String = String.Empty
        Dim g_sSql As String = ""
        Dim g_sTable As String = String.Empty

        Try
            g_sChapter = "15"
            g_sTable = "MLO003"

            drTemp = dtColumn.Select("TABLE_NAME = 'MLO003'")
            If drTemp.Length > 0 Then
                '15
                drTemp = dtColumn.Select("TABLE_NAME = 'MLO003' AND COLUMN_NAME = 'Ordarttext2'")
                If drTemp.Length > 0 Then
                    ' DATA_TYPE and COLUMN_FLAGS are read from the snapshot row; a DBNull in
                    ' either makes CInt or CLng throw and ends the step.
                    nArttext2Type = CInt(drTemp(0).Item("DATA_TYPE"))
                    ' Short text and memo both report 130; only a long column (flag &H80) counts.
                    If nArttext2Type = 130 AndAlso (CLng(drTemp(0).Item("COLUMN_FLAGS")) And &H80L) = 0 Then
                        nArttext2Type = 0
                    End If
                End If
                ' Any type code other than 130, or a 130 column that is not long, causes the
                ' conversion. If the column is missing from the snapshot, the code stays 0 and the
                ' conversion is still attempted. Once the column is a long 130, the step skips it.
                bCheckField1 = Not (nArttext2Type = 130)
                '------------
                drTemp = dtColumn.Select("TABLE_NAME = 'MLO003' AND COLUMN_NAME = 'Ordoption'")
                If drTemp.Length <= 0 Then
                    bCheckField2 = True
                End If

                ' Example: a column reported as DATA_TYPE 130 with COLUMN_FLAGS &H60 has bit &H80
                ' clear, so the code is reset to 0 and the column is altered. With COLUMN_FLAGS
                ' &HE0, &HE0 And &H80 is &H80, so the code stays 130 and nothing is altered.
                If bCheckField1 = True Then

                    g_sMessage = "Adding Field"

                    g_sField = "Ordarttext2"
                    If g_nDatabaseType = 0 Then
                        g_sSql = "ALTER TABLE MLO003 ALTER COLUMN [" & g_sField & "] MEMO;"
                    ElseIf g_nDatabaseType = 1 Then
                        g_sSql = "ALTER TABLE dbo.MLO003 ALTER COLUMN [" & g_sField & "] [ntext];"
                    End If

                    BLLDF.ExecuteSQL(First, g_sSql)

                End If

                ' Ordoption is decided from its own lookup, so it is added even when the
                ' Ordarttext2 conversion was skipped, provided the conversion did not throw first.
                If bCheckField2 = True Then
                    g_sField = "Ordoption"
                    If g_nDatabaseType = 0 Then
                        g_sSql = "ALTER TABLE [" & g_sTable & "] ADD COLUMN [" & g_sField & "] BIT DEFAULT 0 NULL;"
                    ElseIf g_nDatabaseType = 1 Then
                        g_sSql = "ALTER TABLE dbo.[" & g_sTable & "] ADD [" & g_sField & "] [bit] NOT NULL DEFAULT 0;"
                    End If

                    BLLDF.ExecuteSQL(First, g_sSql)


                End If
            End If

            Check15 = True

        Catch ex As Exception

        End Try
    End Function
#End Region

#Region "Check16(Modified some fields in MLB001 (Cpyvesr5digit bit))"
    ''' <summary>
    ''' Adds Cpyvesr5digit to MLB001 as a bit with default 0, only when MLB001 appears in the
    ''' snapshot and the column does not. On SQL Server, the NOT NULL default gives every existing
    ''' row 0.
    ''' </summary>
    Private Function Check16() As Boolean
        Dim bCheckField1 As Boolean
        Dim g_sMessage As String = String.Empty
        Dim g_sChapter As String = String.Empty
        Dim g_sField As String = String.Empty
        Dim g_sTable As String = String.Empty
        Dim g_sSql As String = ""
        Dim dvIndex As DataView = Nothing

        Try
            g_sChapter = "16"

            g_sTable = "MLB001"

            Dim drTemp() As DataRow
            drTemp = dtColumn.Select("TABLE_NAME = 'MLB001'")
            If drTemp.Length > 0 Then
                '15

                drTemp = dtColumn.Select("TABLE_NAME = 'MLB001' AND COLUMN_NAME = 'Cpyvesr5digit'")
                If drTemp.Length <= 0 Then
                    bCheckField1 = True
                End If

                If bCheckField1 = True Then

                    g_sMessage = "Adding Field"
                    g_sField = "Cpyvesr5digit"
                    If g_nDatabaseType = 0 Then
                        g_sSql = "ALTER TABLE [" & g_sTable & "] ADD COLUMN [" & g_sField & "] BIT DEFAULT 0 NULL;"
                    ElseIf g_nDatabaseType = 1 Then
                        g_sSql = "ALTER TABLE dbo.[" & g_sTable & "] ADD [" & g_sField & "] [bit] NOT NULL DEFAULT 0;"
                    End If

                    BLLDF.ExecuteSQL(First, g_sSql)


                End If
            End If

            ' True here also covers the case where MLB001 was absent from the snapshot and no
            ' statement ran.
            Check16 = True


        Catch ex As Exception

        End Try
    End Function
#End Region


End Class

' Brings three tables up to an expected column set by probing each column with a SELECT and
' issuing an ALTER TABLE ADD when the probe fails. RunTableStructure is the only public entry and
' calls the MLXMethods, MLXTree and MLXAsset routines in turn. Each routine follows the same
' probe-then-alter pattern under On Error Resume Next. The database type given to the constructor
' picks Access or SQL Server syntax. The injected DatabaseFunctionBL runs every statement, and no
' error reaches the caller, so a failed ALTER silently leaves the column missing.
Imports System
Imports System.Data
Imports System.Data.OleDb

Imports Microsoft.VisualBasic
Imports Microsoft.VisualBasic.FileSystem
Imports mivelor_BL = vallaTro

Public Class ctsFA
	
	Private BLLDF As mivelor_BL.DatabaseFunctionBL = Nothing
	
	''' <summary>
	''' Selects the DDL dialect: 0 gives Access statements ending in a semicolon, 1 gives
	''' dbo-qualified SQL Server statements; any other value leaves sSQL empty, and it is still sent
	''' to ExecuteSQL.
	''' </summary>
	Private g_nDatabaseType As Short
	
	Sub New(ByVal nDatabaseType As Short, ByVal blldf1 As mivelor_BL.DatabaseFunctionBL)
		g_nDatabaseType = nDatabaseType
		BLLDF = blldf1
	End Sub
	
	''' <summary>
	''' Each routine swallows its own errors, so all three run even when every statement in an
	''' earlier one fails.
	''' </summary>
	Public Sub RunTableStructure()

		MLXMethods()
		
		MLXTree()
		
		MLXAsset()
		
	End Sub
	
	Private Sub MLXAsset()
		
		Dim sSQL As String
		Dim dvResults As DataView
		Dim bTest As Boolean
		
		sSQL = String.Empty
		dvResults = Nothing
		bTest = False
		
		' From here any error moves execution to the next statement, so a failed probe never
		' throws; it only leaves dvResults as Nothing.
		On Error Resume Next
		
		sSQL = "SELECT [MLXAsset].[ShowReport] FROM [MLXAsset] "
		' If the column is missing, the query fails, either inside ExecuteDataTable or when
		' DefaultView is read on a Nothing result, and the assignment is skipped.
		dvResults = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
		
		bTest = (dvResults Is Nothing)
		
		sSQL = String.Empty
        
        ' Clearing Err here and after each ALTER stops an earlier failure from lingering into the
        ' next step.
        Err().Clear()
		If bTest = True Then
			If g_nDatabaseType = 0 Then 'Access
				sSQL = "ALTER TABLE MLXAsset ADD ShowReport BIT;"
			ElseIf g_nDatabaseType = 1 Then 'SQL Server	
				sSQL = "ALTER TABLE dbo.MLXAsset ADD ShowReport BIT"
			End If
			BLLDF.ExecuteSQL(1, sSQL)

            Err().Clear()
        End If
		
		' This reset is required: without it, the successful ShowReport result would survive a
		' failed DateInactive probe and the column would never be added.
		dvResults = Nothing
		sSQL = "SELECT [MLXAsset].[DateInactive] FROM [MLXAsset] "
		dvResults = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
		
		bTest = (dvResults Is Nothing)
		
		sSQL = String.Empty

        Err().Clear()
		If bTest = True Then
			If g_nDatabaseType = 0 Then 'Access
				sSQL = "ALTER TABLE MLXAsset ADD DateInactive DATETIME;"
			ElseIf g_nDatabaseType = 1 Then 'SQL Server	
				sSQL = "ALTER TABLE dbo.MLXAsset ADD DateInactive DATETIME"
			End If
			BLLDF.ExecuteSQL(1, sSQL)

            Err().Clear()
        End If
		
	End Sub
	
	Private Sub MLXTree()
		
		Dim sSQL As String
		Dim dvResults As DataView
		Dim bTest As Boolean
		
		sSQL = String.Empty
		dvResults = Nothing
		bTest = False
		
		On Error Resume Next
		
		sSQL = "SELECT [MLXTree].[GroupText] FROM [MLXTree] "
		dvResults = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
		
		bTest = (dvResults Is Nothing)
		
		sSQL = String.Empty

        Err().Clear()
        ' GroupText and Account are probed separately, so either one can be added on its own.
        If bTest = True Then
			If g_nDatabaseType = 0 Then 'Access
				sSQL = "ALTER TABLE MLXTree ADD GroupText VARCHAR(30);"
			ElseIf g_nDatabaseType = 1 Then 'SQL Server	
				sSQL = "ALTER TABLE dbo.MLXTree ADD GroupText VARCHAR(30)"
			End If
			BLLDF.ExecuteSQL(1, sSQL)

            Err().Clear()
        End If
		
		dvResults = Nothing
		sSQL = "SELECT [MLXTree].[Account] FROM [MLXTree] "
		dvResults = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
		
		bTest = (dvResults Is Nothing)
		
		sSQL = String.Empty
		
		Err().Clear()
        If bTest = True Then
			If g_nDatabaseType = 0 Then 'Access
				sSQL = "ALTER TABLE MLXTree ADD Account VARCHAR(10);"
			ElseIf g_nDatabaseType = 1 Then 'SQL Server	
				sSQL = "ALTER TABLE dbo.MLXTree ADD Account VARCHAR(10)"
			End If
			BLLDF.ExecuteSQL(1, sSQL)

            Err().Clear()
        End If
		
	End Sub
	
	Private Sub MLXMethods()
		
		Dim sSQL As String
		Dim dvResults As DataView
		Dim bTest As Boolean
		
		sSQL = String.Empty
		dvResults = Nothing
		bTest = False
		
		On Error Resume Next
		
		sSQL = "SELECT [MLXMethods].[DepStart] FROM [MLXMethods] "
		dvResults = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
		
		bTest = (dvResults Is Nothing)
		
		sSQL = String.Empty

        Err().Clear()
        ' A missing DepStart adds Type, OperatingLife and DepAmount in the same block, and those
        ' three are never probed themselves. A table that has DepStart but lacks one of them is
        ' left as it is.
        If bTest = True Then
			If g_nDatabaseType = 0 Then 'Access
				sSQL = "ALTER TABLE MLXMethods ADD DepStart DATETIME;"
			ElseIf g_nDatabaseType = 1 Then 'SQL Server	
				sSQL = "ALTER TABLE dbo.MLXMethods ADD DepStart DATETIME"
			End If
			BLLDF.ExecuteSQL(1, sSQL)

            Err().Clear()
            If g_nDatabaseType = 0 Then 'Access
                ' Access LONG and DOUBLE correspond to SQL Server INT and FLOAT here.
                sSQL = "ALTER TABLE MLXMethods ADD Type LONG;"
            ElseIf g_nDatabaseType = 1 Then 'SQL Server	
                sSQL = "ALTER TABLE dbo.MLXMethods ADD Type INT"
            End If
            BLLDF.ExecuteSQL(1, sSQL)

            Err().Clear()
            If g_nDatabaseType = 0 Then 'Access
                sSQL = "ALTER TABLE MLXMethods ADD OperatingLife DOUBLE;"
            ElseIf g_nDatabaseType = 1 Then 'SQL Server	
                sSQL = "ALTER TABLE dbo.MLXMethods ADD OperatingLife FLOAT"
            End If
            BLLDF.ExecuteSQL(1, sSQL)

            Err().Clear()
            If g_nDatabaseType = 0 Then 'Access
                sSQL = "ALTER TABLE MLXMethods ADD DepAmount DOUBLE;"
            ElseIf g_nDatabaseType = 1 Then 'SQL Server	
                sSQL = "ALTER TABLE dbo.MLXMethods ADD DepAmount FLOAT"
            End If
            BLLDF.ExecuteSQL(1, sSQL)

            Err().Clear()
        End If
		
		' DepPeriod and Sell each have their own probe, so they are added whatever the DepStart
		' result was.
		dvResults = Nothing
		sSQL = "SELECT [MLXMethods].[DepPeriod] FROM [MLXMethods] "
		dvResults = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
		
		bTest = (dvResults Is Nothing)
		
		sSQL = String.Empty
		
		Err().Clear()
        If bTest = True Then
			If g_nDatabaseType = 0 Then 'Access
				sSQL = "ALTER TABLE MLXMethods ADD DepPeriod LONG;"
			ElseIf g_nDatabaseType = 1 Then 'SQL Server	
				sSQL = "ALTER TABLE dbo.MLXMethods ADD DepPeriod INT"
			End If
			BLLDF.ExecuteSQL(1, sSQL)

            Err().Clear()
        End If
		
		dvResults = Nothing
		sSQL = "SELECT [MLXMethods].[Sell] FROM [MLXMethods] "
		dvResults = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
		
		bTest = (dvResults Is Nothing)

		sSQL = String.Empty

        Err().Clear()
        If bTest = True Then
			If g_nDatabaseType = 0 Then 'Access
				sSQL = "ALTER TABLE MLXMethods ADD Sell BIT;"
			ElseIf g_nDatabaseType = 1 Then 'SQL Server	
				sSQL = "ALTER TABLE dbo.MLXMethods ADD Sell BIT"
			End If
			BLLDF.ExecuteSQL(1, sSQL)

            Err().Clear()
        End If
		
	End Sub
End Class

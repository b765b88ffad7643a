' Fills in the column layouts of the MLG matrix tables. Each Sub resizes the field array of one
' class-level definition variable, sets the table name, and then writes each column's name, type
' and, for character columns, its length. A definition must be built by its Sub before any code
' reads it. Seven Subs take the table name from the caller, while MakeMLGCodesF and
' MakeMLGAccountsF use fixed names and also set up a one-entry index list. Every Sub wraps its
' work in Try with an empty Catch, so an exception ends the Sub without reaching the caller.
Imports melraNo.innGlobal
Imports melraNo.innConst

Partial Public Class ctGL
#Region "MLGMatrix..."

#Region "declares"
#End Region

	''' <summary>
	''' Builds MLGMatrixDetails under the caller's table name. The result is 38 columns: one
	''' key-like character column, 30 numeric PercentAmount columns, five numeric PreCC columns and
	''' two character columns.
	''' </summary>
	Private Sub CreateMLGMatrixDetails(ByVal sNewTable As String)
		Try
      With MLGMatrixDetails
        ' ReDim without Preserve discards any earlier field entries, so a repeat call rebuilds the
        ' layout from scratch. The upper bound 37 gives indices 0 to 37, which is 38 columns: 1
        ' CCCode + 12 PercentAmount + 5 PreCC + 2 CCCO + 18 PercentAmount = 38.
        ReDim .Fields(37)
        .Name = sNewTable

        ' Character columns use adWChar and need an explicit Len. Numeric columns below use type
        ' code 5 and leave Len unset.
        .Fields(0).Name = "CCCode"
        .Fields(0).Type = adWChar
        .Fields(0).Len = 10

        ' PercentAmount1 to PercentAmount12 take positions 1 to 12. The numbering then breaks off
        ' for the PreCC and CCCO columns, so the position of a column cannot be worked out from
        ' the number in its name.
        .Fields(1).Name = "PercentAmount1"
        .Fields(1).Type = 5

        .Fields(2).Name = "PercentAmount2"
        .Fields(2).Type = 5

        .Fields(3).Name = "PercentAmount3"
        .Fields(3).Type = 5

        .Fields(4).Name = "PercentAmount4"
        .Fields(4).Type = 5

        .Fields(5).Name = "PercentAmount5"
        .Fields(5).Type = 5

        .Fields(6).Name = "PercentAmount6"
        .Fields(6).Type = 5

        .Fields(7).Name = "PercentAmount7"
        .Fields(7).Type = 5

        .Fields(8).Name = "PercentAmount8"
        .Fields(8).Type = 5

        .Fields(9).Name = "PercentAmount9"
        .Fields(9).Type = 5

        .Fields(10).Name = "PercentAmount10"
        .Fields(10).Type = 5

        .Fields(11).Name = "PercentAmount11"
        .Fields(11).Type = 5

        .Fields(12).Name = "PercentAmount12"
        .Fields(12).Type = 5

        ' The five PreCC columns take positions 13 to 17 and are numeric, just like the percent
        ' columns around them.
        .Fields(13).Name = "PreCC1"
        .Fields(13).Type = 5

        .Fields(14).Name = "PreCC2"
        .Fields(14).Type = 5

        .Fields(15).Name = "PreCC3"
        .Fields(15).Type = 5

        .Fields(16).Name = "PreCC4"
        .Fields(16).Type = 5

        .Fields(17).Name = "PreCC5"
        .Fields(17).Type = 5

        ' Positions 18 and 19 are the only character columns after CCCode, with lengths 10 and 30.
        .Fields(18).Name = "CCCOAccounts"
        .Fields(18).Type = adWChar
        .Fields(18).Len = 10

        .Fields(19).Name = "CCCODescription"
        .Fields(19).Type = adWChar
        .Fields(19).Len = 30

        ' PercentAmount13 to PercentAmount30 resume at position 20. For example, PercentAmount13
        ' is at index 20, so PercentAmountN for N from 13 upward is at index N + 7, and
        ' PercentAmount30 ends at 37.
        .Fields(20).Name = "PercentAmount13"
        .Fields(20).Type = 5

        .Fields(21).Name = "PercentAmount14"
        .Fields(21).Type = 5

        .Fields(22).Name = "PercentAmount15"
        .Fields(22).Type = 5

        .Fields(23).Name = "PercentAmount16"
        .Fields(23).Type = 5

        .Fields(24).Name = "PercentAmount17"
        .Fields(24).Type = 5

        .Fields(25).Name = "PercentAmount18"
        .Fields(25).Type = 5

        .Fields(26).Name = "PercentAmount19"
        .Fields(26).Type = 5

        .Fields(27).Name = "PercentAmount20"
        .Fields(27).Type = 5

        .Fields(28).Name = "PercentAmount21"
        .Fields(28).Type = 5

        .Fields(29).Name = "PercentAmount22"
        .Fields(29).Type = 5

        .Fields(30).Name = "PercentAmount23"
        .Fields(30).Type = 5

        .Fields(31).Name = "PercentAmount24"
        .Fields(31).Type = 5

        .Fields(32).Name = "PercentAmount25"
        .Fields(32).Type = 5

        .Fields(33).Name = "PercentAmount26"
        .Fields(33).Type = 5

        .Fields(34).Name = "PercentAmount27"
        .Fields(34).Type = 5

        .Fields(35).Name = "PercentAmount28"
        .Fields(35).Type = 5

        .Fields(36).Name = "PercentAmount29"
        .Fields(36).Type = 5

        .Fields(37).Name = "PercentAmount30"
        .Fields(37).Type = 5

        ' SetDefault is set to False on every definition built in this file, always after the last
        ' column is filled in.
        .SetDefault = False
      End With

    Catch ex As System.Exception
		End Try

	End Sub
  ''' <summary>
  ''' Builds the MLGCodesF definition under a fixed table name with two character columns, a
  ''' 10-character code and a 30-character text.
  ''' </summary>
  Private Sub MakeMLGCodesF()
    Try
      With MLGCodesF
        ' Bound 1 gives exactly two columns, at indices 0 and 1.
        ReDim .Fields(1)
        ReDim .Indexes(0) 'primary key index
        ' This allocates a single index whose field list has one slot. The index name and field
        ' are not assigned in this Sub.
        ReDim .Indexes(0).Fields(0)
        .Name = "MLGCodesF"

        .Fields(0).Name = "VatCat"
        .Fields(0).Type = adWChar
        .Fields(0).Len = 10

        .Fields(1).Name = "Vattext"
        .Fields(1).Type = adWChar
        .Fields(1).Len = 30

        .SetDefault = False
      End With

    Catch ex As System.Exception
    End Try

  End Sub

  ''' <summary>
  ''' Same shape as MakeMLGCodesF, except for the fixed name MLGAccountsF, the column names, and a
  ''' text column that is 50 characters rather than 30.
  ''' </summary>
  Private Sub MakeMLGAccountsF()
    Try
      With MLGAccountsF
        ReDim .Fields(1)
        ReDim .Indexes(0) 'primary key index
        ReDim .Indexes(0).Fields(0)
        ' Here the table name is fixed instead of passed in, so only one table name can come from
        ' this definition.
        .Name = "MLGAccountsF"

        .Fields(0).Name = "Chanum"
        .Fields(0).Type = adWChar
        .Fields(0).Len = 10

        .Fields(1).Name = "Chatext"
        .Fields(1).Type = adWChar
        .Fields(1).Len = 50

        .SetDefault = False
      End With

    Catch ex As System.Exception
    End Try

  End Sub

  ''' <summary>
  ''' Builds MLGMatrixPreCC under the caller's table name as two character columns, a 10-character
  ''' code and a 50-character description. This definition has no index list.
  ''' </summary>
  Private Sub CreateMLGMatrixPreCC(ByVal sNewTable As String)
    Try
      With MLGMatrixPreCC
        ReDim .Fields(1)
        .Name = sNewTable

        .Fields(0).Name = "preCode"
        .Fields(0).Type = adWChar
        .Fields(0).Len = 10

        .Fields(1).Name = "preDesc"
        .Fields(1).Type = adWChar
        .Fields(1).Len = 50

        .SetDefault = False
      End With

    Catch ex As System.Exception
    End Try

  End Sub
	''' <summary>
	''' Builds MLGMatrixErtrag under the caller's table name. It has 14 character columns: a
	''' 10-character code, a 50-character description and twelve 50-character ErtragCO columns.
	''' </summary>
	Private Sub CreateMLGMatrixErtrag(ByVal sNewTable As String)
		Try
      With MLGMatrixErtrag
        ' Bound 13 gives 14 columns, which covers code, description and ErtragCO1 to ErtragCO12.
        ReDim .Fields(13)
        .Name = sNewTable

        .Fields(0).Name = "ErtragCode"
        .Fields(0).Type = adWChar
        .Fields(0).Len = 10

        .Fields(1).Name = "ErtragDesc"
        .Fields(1).Type = adWChar
        .Fields(1).Len = 50

        ' ErtragCON is at index N + 1, so ErtragCO1 is at 2 and ErtragCO12 is at 13. Unlike the
        ' percent columns, these are stored as 50-character text.
        .Fields(2).Name = "ErtragCO1"
        .Fields(2).Type = adWChar
        .Fields(2).Len = 50

        .Fields(3).Name = "ErtragCO2"
        .Fields(3).Type = adWChar
        .Fields(3).Len = 50

        .Fields(4).Name = "ErtragCO3"
        .Fields(4).Type = adWChar
        .Fields(4).Len = 50

        .Fields(5).Name = "ErtragCO4"
        .Fields(5).Type = adWChar
        .Fields(5).Len = 50

        .Fields(6).Name = "ErtragCO5"
        .Fields(6).Type = adWChar
        .Fields(6).Len = 50

        .Fields(7).Name = "ErtragCO6"
        .Fields(7).Type = adWChar
        .Fields(7).Len = 50

        .Fields(8).Name = "ErtragCO7"
        .Fields(8).Type = adWChar
        .Fields(8).Len = 50

        .Fields(9).Name = "ErtragCO8"
        .Fields(9).Type = adWChar
        .Fields(9).Len = 50

        .Fields(10).Name = "ErtragCO9"
        .Fields(10).Type = adWChar
        .Fields(10).Len = 50

        .Fields(11).Name = "ErtragCO10"
        .Fields(11).Type = adWChar
        .Fields(11).Len = 50

        .Fields(12).Name = "ErtragCO11"
        .Fields(12).Type = adWChar
        .Fields(12).Len = 50

        .Fields(13).Name = "ErtragCO12"
        .Fields(13).Type = adWChar
        .Fields(13).Len = 50

        .SetDefault = False
      End With

    Catch ex As System.Exception
		End Try

	End Sub

	''' <summary>
	''' Builds MLGMatrixCalc under the caller's table name with 31 character columns. CCShares is 10
	''' characters and CalcValue1 to CalcValue30 are 50 characters each.
	''' </summary>
	Private Sub CreateMLGMatrixCalc(ByVal sNewTable As String)
		Try
      With MLGMatrixCalc
        ' Bound 30 gives 31 columns, which is one CCShares plus thirty CalcValue columns.
        ReDim .Fields(30)
        .Name = sNewTable

        .Fields(0).Name = "CCShares"
        .Fields(0).Type = adWChar
        .Fields(0).Len = 10

        ' CalcValueN is at index N, for example CalcValue30 at 30. These values are kept as
        ' 50-character text rather than numeric type 5.
        .Fields(1).Name = "CalcValue1"
        .Fields(1).Type = adWChar
        .Fields(1).Len = 50

        .Fields(2).Name = "CalcValue2"
        .Fields(2).Type = adWChar
        .Fields(2).Len = 50

        .Fields(3).Name = "CalcValue3"
        .Fields(3).Type = adWChar
        .Fields(3).Len = 50

        .Fields(4).Name = "CalcValue4"
        .Fields(4).Type = adWChar
        .Fields(4).Len = 50

        .Fields(5).Name = "CalcValue5"
        .Fields(5).Type = adWChar
        .Fields(5).Len = 50

        .Fields(6).Name = "CalcValue6"
        .Fields(6).Type = adWChar
        .Fields(6).Len = 50

        .Fields(7).Name = "CalcValue7"
        .Fields(7).Type = adWChar
        .Fields(7).Len = 50

        .Fields(8).Name = "CalcValue8"
        .Fields(8).Type = adWChar
        .Fields(8).Len = 50

        .Fields(9).Name = "CalcValue9"
        .Fields(9).Type = adWChar
        .Fields(9).Len = 50

        .Fields(10).Name = "CalcValue10"
        .Fields(10).Type = adWChar
        .Fields(10).Len = 50

        .Fields(11).Name = "CalcValue11"
        .Fields(11).Type = adWChar
        .Fields(11).Len = 50

        .Fields(12).Name = "CalcValue12"
        .Fields(12).Type = adWChar
        .Fields(12).Len = 50

        .Fields(13).Name = "CalcValue13"
        .Fields(13).Type = adWChar
        .Fields(13).Len = 50

        .Fields(14).Name = "CalcValue14"
        .Fields(14).Type = adWChar
        .Fields(14).Len = 50

        .Fields(15).Name = "CalcValue15"
        .Fields(15).Type = adWChar
        .Fields(15).Len = 50

        .Fields(16).Name = "CalcValue16"
        .Fields(16).Type = adWChar
        .Fields(16).Len = 50

        .Fields(17).Name = "CalcValue17"
        .Fields(17).Type = adWChar
        .Fields(17).Len = 50

        .Fields(18).Name = "CalcValue18"
        .Fields(18).Type = adWChar
        .Fields(18).Len = 50

        .Fields(19).Name = "CalcValue19"
        .Fields(19).Type = adWChar
        .Fields(19).Len = 50

        .Fields(20).Name = "CalcValue20"
        .Fields(20).Type = adWChar
        .Fields(20).Len = 50

        .Fields(21).Name = "CalcValue21"
        .Fields(21).Type = adWChar
        .Fields(21).Len = 50

        .Fields(22).Name = "CalcValue22"
        .Fields(22).Type = adWChar
        .Fields(22).Len = 50

        .Fields(23).Name = "CalcValue23"
        .Fields(23).Type = adWChar
        .Fields(23).Len = 50

        .Fields(24).Name = "CalcValue24"
        .Fields(24).Type = adWChar
        .Fields(24).Len = 50

        .Fields(25).Name = "CalcValue25"
        .Fields(25).Type = adWChar
        .Fields(25).Len = 50

        .Fields(26).Name = "CalcValue26"
        .Fields(26).Type = adWChar
        .Fields(26).Len = 50

        .Fields(27).Name = "CalcValue27"
        .Fields(27).Type = adWChar
        .Fields(27).Len = 50

        .Fields(28).Name = "CalcValue28"
        .Fields(28).Type = adWChar
        .Fields(28).Len = 50

        .Fields(29).Name = "CalcValue29"
        .Fields(29).Type = adWChar
        .Fields(29).Len = 50

        .Fields(30).Name = "CalcValue30"
        .Fields(30).Type = adWChar
        .Fields(30).Len = 50


        .SetDefault = False
      End With

    Catch ex As System.Exception
		End Try

	End Sub

  ''' <summary>
  ''' Builds MLGMatrixCalc1 with the same 31-column layout as CreateMLGMatrixCalc but into a
  ''' separate definition variable, so the two can carry different table names. A change to one
  ''' layout does not carry over to the other.
  ''' </summary>
  Private Sub CreateMLGMatrixCalc1(ByVal sNewTable As String)
    Try
      With MLGMatrixCalc1
        ' Bound 30 gives indices 0 to 30, matching CreateMLGMatrixCalc column for column.
        ReDim .Fields(30)
        .Name = sNewTable

        .Fields(0).Name = "CCShares"
        .Fields(0).Type = adWChar
        .Fields(0).Len = 10

        .Fields(1).Name = "CalcValue1"
        .Fields(1).Type = adWChar
        .Fields(1).Len = 50

        .Fields(2).Name = "CalcValue2"
        .Fields(2).Type = adWChar
        .Fields(2).Len = 50

        .Fields(3).Name = "CalcValue3"
        .Fields(3).Type = adWChar
        .Fields(3).Len = 50

        .Fields(4).Name = "CalcValue4"
        .Fields(4).Type = adWChar
        .Fields(4).Len = 50

        .Fields(5).Name = "CalcValue5"
        .Fields(5).Type = adWChar
        .Fields(5).Len = 50

        .Fields(6).Name = "CalcValue6"
        .Fields(6).Type = adWChar
        .Fields(6).Len = 50

        .Fields(7).Name = "CalcValue7"
        .Fields(7).Type = adWChar
        .Fields(7).Len = 50

        .Fields(8).Name = "CalcValue8"
        .Fields(8).Type = adWChar
        .Fields(8).Len = 50

        .Fields(9).Name = "CalcValue9"
        .Fields(9).Type = adWChar
        .Fields(9).Len = 50

        .Fields(10).Name = "CalcValue10"
        .Fields(10).Type = adWChar
        .Fields(10).Len = 50

        .Fields(11).Name = "CalcValue11"
        .Fields(11).Type = adWChar
        .Fields(11).Len = 50

        .Fields(12).Name = "CalcValue12"
        .Fields(12).Type = adWChar
        .Fields(12).Len = 50

        .Fields(13).Name = "CalcValue13"
        .Fields(13).Type = adWChar
        .Fields(13).Len = 50

        .Fields(14).Name = "CalcValue14"
        .Fields(14).Type = adWChar
        .Fields(14).Len = 50

        .Fields(15).Name = "CalcValue15"
        .Fields(15).Type = adWChar
        .Fields(15).Len = 50

        .Fields(16).Name = "CalcValue16"
        .Fields(16).Type = adWChar
        .Fields(16).Len = 50

        .Fields(17).Name = "CalcValue17"
        .Fields(17).Type = adWChar
        .Fields(17).Len = 50

        .Fields(18).Name = "CalcValue18"
        .Fields(18).Type = adWChar
        .Fields(18).Len = 50

        .Fields(19).Name = "CalcValue19"
        .Fields(19).Type = adWChar
        .Fields(19).Len = 50

        .Fields(20).Name = "CalcValue20"
        .Fields(20).Type = adWChar
        .Fields(20).Len = 50

        .Fields(21).Name = "CalcValue21"
        .Fields(21).Type = adWChar
        .Fields(21).Len = 50

        .Fields(22).Name = "CalcValue22"
        .Fields(22).Type = adWChar
        .Fields(22).Len = 50

        .Fields(23).Name = "CalcValue23"
        .Fields(23).Type = adWChar
        .Fields(23).Len = 50

        .Fields(24).Name = "CalcValue24"
        .Fields(24).Type = adWChar
        .Fields(24).Len = 50

        .Fields(25).Name = "CalcValue25"
        .Fields(25).Type = adWChar
        .Fields(25).Len = 50

        .Fields(26).Name = "CalcValue26"
        .Fields(26).Type = adWChar
        .Fields(26).Len = 50

        .Fields(27).Name = "CalcValue27"
        .Fields(27).Type = adWChar
        .Fields(27).Len = 50

        .Fields(28).Name = "CalcValue28"
        .Fields(28).Type = adWChar
        .Fields(28).Len = 50

        .Fields(29).Name = "CalcValue29"
        .Fields(29).Type = adWChar
        .Fields(29).Len = 50

        .Fields(30).Name = "CalcValue30"
        .Fields(30).Type = adWChar
        .Fields(30).Len = 50


        .SetDefault = False
      End With

    Catch ex As System.Exception
    End Try

  End Sub
	''' <summary>
	''' Builds MLGMatrixSub under the caller's table name with three columns: a 10-character code, a
	''' 100-character description and one numeric amount.
	''' </summary>
	Private Sub CreateMLGMatrixSub(ByVal sNewTable As String)
		Try
      With MLGMatrixSub
        ' Bound 2 gives exactly three columns.
        ReDim .Fields(2)
        .Name = sNewTable

        .Fields(0).Name = "MatrixCode"
        .Fields(0).Type = adWChar
        .Fields(0).Len = 10

        .Fields(1).Name = "MatrixDesc"
        .Fields(1).Type = adWChar
        .Fields(1).Len = 100

        ' This is the only numeric column in this definition, so it has no Len.
        .Fields(2).Name = "MatrixAmount"
        .Fields(2).Type = 5

        .SetDefault = False
      End With


    Catch ex As System.Exception
		End Try
	End Sub

	''' <summary>
	''' Builds MLGMatrixTOC under the caller's table name with 31 columns. TOCShares is 10-character
	''' text, followed by TOCAmount1 to TOCAmount30 as numeric type 5.
	''' </summary>
	Private Sub CreateMLGMatrixTOC(ByVal sNewTable As String)
		Try
      With MLGMatrixTOC
        ' Bound 30 gives 31 columns, which is one TOCShares plus thirty TOCAmount columns.
        ReDim .Fields(30)
        .Name = sNewTable

        ' This is the only character column here and the only column that needs a Len.
        .Fields(0).Name = "TOCShares"
        .Fields(0).Type = adWChar
        .Fields(0).Len = 10

        ' TOCAmountN is at index N, for example TOCAmount15 at 15. The numeric type matches the
        ' PercentAmount columns, not the text CalcValue columns.
        .Fields(1).Name = "TOCAmount1"
        .Fields(1).Type = 5

        .Fields(2).Name = "TOCAmount2"
        .Fields(2).Type = 5

        .Fields(3).Name = "TOCAmount3"
        .Fields(3).Type = 5

        .Fields(4).Name = "TOCAmount4"
        .Fields(4).Type = 5

        .Fields(5).Name = "TOCAmount5"
        .Fields(5).Type = 5

        .Fields(6).Name = "TOCAmount6"
        .Fields(6).Type = 5

        .Fields(7).Name = "TOCAmount7"
        .Fields(7).Type = 5

        .Fields(8).Name = "TOCAmount8"
        .Fields(8).Type = 5

        .Fields(9).Name = "TOCAmount9"
        .Fields(9).Type = 5

        .Fields(10).Name = "TOCAmount10"
        .Fields(10).Type = 5

        .Fields(11).Name = "TOCAmount11"
        .Fields(11).Type = 5

        .Fields(12).Name = "TOCAmount12"
        .Fields(12).Type = 5

        .Fields(13).Name = "TOCAmount13"
        .Fields(13).Type = 5

        .Fields(14).Name = "TOCAmount14"
        .Fields(14).Type = 5

        .Fields(15).Name = "TOCAmount15"
        .Fields(15).Type = 5

        .Fields(16).Name = "TOCAmount16"
        .Fields(16).Type = 5

        .Fields(17).Name = "TOCAmount17"
        .Fields(17).Type = 5

        .Fields(18).Name = "TOCAmount18"
        .Fields(18).Type = 5

        .Fields(19).Name = "TOCAmount19"
        .Fields(19).Type = 5

        .Fields(20).Name = "TOCAmount20"
        .Fields(20).Type = 5

        .Fields(21).Name = "TOCAmount21"
        .Fields(21).Type = 5

        .Fields(22).Name = "TOCAmount22"
        .Fields(22).Type = 5

        .Fields(23).Name = "TOCAmount23"
        .Fields(23).Type = 5

        .Fields(24).Name = "TOCAmount24"
        .Fields(24).Type = 5

        .Fields(25).Name = "TOCAmount25"
        .Fields(25).Type = 5

        .Fields(26).Name = "TOCAmount26"
        .Fields(26).Type = 5

        .Fields(27).Name = "TOCAmount27"
        .Fields(27).Type = 5

        .Fields(28).Name = "TOCAmount28"
        .Fields(28).Type = 5

        .Fields(29).Name = "TOCAmount29"
        .Fields(29).Type = 5

        .Fields(30).Name = "TOCAmount30"
        .Fields(30).Type = 5

        ' SetDefault is set only after all 31 columns are filled. An exception before this point
        ' skips it and leaves the columns that were already written in place.
        .SetDefault = False
      End With

    Catch ex As System.Exception
		End Try

	End Sub
#End Region

End Class

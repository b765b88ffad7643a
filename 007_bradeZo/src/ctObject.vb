''' <summary>
''' Builds in-memory definitions of the object module's company tables and passes each one to a
''' data-layer object that creates the table. A caller can turn a table number into a name with
''' GetTableNames and hand that name to CreateCompanyTable. That method picks the matching private
''' builder, lets it fill one class-level TableType with name, columns, types, widths,
''' auto-increment flags, indexes and a SetDefault flag, and then passes that structure to
''' CreateTable. Most builders write into their own field, but the ten comment tables share the
''' Comment field. The database type given to the constructor is used only when the discount-group
''' table is passed on to ctOrder.
''' </summary>
Public Class ctObject
    ''' <summary>
    ''' This data-layer object receives every finished definition. It starts as Nothing and is set
    ''' only in the constructor, so every CreateTable call in this class goes to whatever object the
    ''' caller supplied.
    ''' </summary>
    Private BLLDF As vallaTro.DatabaseFunctionBL = Nothing

    ''' <summary>
    ''' One definition per table, held at class level and rebuilt by its builder on every call. An
    ''' instance therefore keeps only the latest definition of each table, and two calls sharing one
    ''' instance at the same time would overwrite each other's definitions.
    ''' </summary>
    Private AddressDocuments As melraNo.innGlobal.TableType
    Private AdrsFilterQ1 As melraNo.innGlobal.TableType
    Private CTF As melraNo.innGlobal.TableType
    Private Defaults As melraNo.innGlobal.TableType
    Private DetailImpDef As melraNo.innGlobal.TableType
    Private FilterDef As melraNo.innGlobal.TableType
    Private HeaderImpDef As melraNo.innGlobal.TableType
    Private LanguageCodes As melraNo.innGlobal.TableType
    Private MLA001 As melraNo.innGlobal.TableType
    Private MLA002 As melraNo.innGlobal.TableType
    Private MLA003 As melraNo.innGlobal.TableType
    Private MLA004 As melraNo.innGlobal.TableType
    Private MLA005 As melraNo.innGlobal.TableType
    Private MLA006 As melraNo.innGlobal.TableType
    Private MLA007 As melraNo.innGlobal.TableType
    Private MLB001 As melraNo.innGlobal.TableType
    Private MLB002 As melraNo.innGlobal.TableType
    Private MLB003 As melraNo.innGlobal.TableType
    Private MLCTF As melraNo.innGlobal.TableType
    Private MLOBJ01 As melraNo.innGlobal.TableType
    Private ObjectDocuments As melraNo.innGlobal.TableType
    Private ParentChildList As melraNo.innGlobal.TableType
    Private ReportNames As melraNo.innGlobal.TableType
    Private Reports As melraNo.innGlobal.TableType
    Private SortDef As melraNo.innGlobal.TableType
    Private TitleSaluLink As melraNo.innGlobal.TableType
    Private DocTypes As melraNo.innGlobal.TableType
    Private Contacts As melraNo.innGlobal.TableType
    ''' <summary>
    ''' Unlike the other fields, this one has no fixed table name. Its Name is copied from the
    ''' string CreateComments receives, so which table it describes depends on the most recent
    ''' comment-table request.
    ''' </summary>
    Private Comment As melraNo.innGlobal.TableType
    ''' <summary>
    ''' CreateMLOBJ02 fills this field rather than a CompanyObject_ builder. It is kept apart from
    ''' Comment, so building MLOBJ02 never disturbs a comment-table definition and the reverse.
    ''' </summary>
    Private Objtype As melraNo.innGlobal.TableType
    ''' <summary>
    ''' This is read in one place only, the MLODiscountGroup branch, which passes it to ctOrder
    ''' together with BLLDF. No builder here reads it, so every definition this class builds is the
    ''' same whatever database type is given.
    ''' </summary>
    Private g_nDatabaseType As Short
    ''' <summary>
    ''' Type codes written into each field's Type. Len is set only for adWChar fields;
    ''' adLongVarWChar and the numeric, date and boolean types are left without a length.
    ''' </summary>
    Private Const adWChar As Integer = 130
    ''' <summary>
    ''' The values are those of the ADO data type constants with the same names. A definition stores
    ''' only the number, so changing a value here changes the type of every column that uses the
    ''' constant.
    ''' </summary>
    Private Const adDate As Integer = 7
    Private Const adBoolean As Integer = 11
    ''' <summary>
    ''' Only two columns in this class use adDouble: CpyTolAmount in MLB001 and "Numeric Value" in
    ''' Defaults. Every other numeric column is a small or full integer.
    ''' </summary>
    Private Const adDouble As Integer = 5
    Private Const adSmallInt As Integer = 2
    Private Const adInteger As Integer = 3
    Private Const adLongVarWChar As Integer = 203

    ''' <summary>
    ''' Both arguments are only stored here. If blldf1 is Nothing, every CreateCompanyTable call
    ''' throws once it reaches CreateTable, and the catch turns that into False.
    ''' </summary>
    Public Sub New(ByVal nDatabaseType As Short, ByVal blldf1 As vallaTro.DatabaseFunctionBL)
        ' Nothing is checked or opened here. The instance does no work until CreateCompanyTable
        ' runs, and these two values serve every later call on it.
        g_nDatabaseType = nDatabaseType
        BLLDF = blldf1
    End Sub

    ''' <summary>
    ''' Maps a table number to the name CreateCompanyTable accepts. Numbers outside 1 to 37 return
    ''' an empty string, and CreateCompanyTable answers an empty string with False.
    ''' </summary>
    Public Function GetTableNames(ByVal nWhatMDB As Integer, ByVal nWhatTable As Integer) As String
        ' Starting from an empty string means a number with no case, such as 0, 38 or any negative
        ' value, returns the same empty result that Case Else sets.
        Dim sRes As String = ""

        Try
            ' No case repeats a number, so each number gives exactly one name. Numbers 26 to 35
            ' give the ten comment tables, which CreateCompanyTable builds from one shared layout.
            Select Case nWhatTable
                Case 1
                    sRes = "MLCTF" '1
                Case 2
                    sRes = "MLA001" '2
                Case 3
                    sRes = "MLA002" '3
                Case 4
                    sRes = "MLA003" '4
                Case 5
                    sRes = "MLA004" '5
                Case 6
                    ' Three of the names, "Language Codes", "Address Documents" and "Report
                    ' Names", contain a space. Each must stay identical to its Case label in
                    ' CreateCompanyTable and to the Name its builder writes, or the name from here
                    ' would no longer find its builder.
                    sRes = "Language Codes" '6
                Case 7
                    sRes = "Reports" '7
                Case 8
                    sRes = "FilterDef" '8
                Case 9
                    sRes = "SortDef" '9
                Case 10
                    sRes = "MLB002" '10
                Case 11
                    sRes = "MLB003" '11
                Case 12
                    sRes = "Address Documents" '12
                Case 13
                    sRes = "Defaults" '13
                Case 14
                    sRes = "MLA005" '14
                Case 15
                    sRes = "HeaderImpDef" '15
                Case 16
                    sRes = "DetailImpDef" '16
                Case 17
                    sRes = "TitleSaluLink" '17
                Case 18
                    sRes = "ParentChildList" '18
                Case 19
                    sRes = "Report Names" '19
                Case 20
                    sRes = "MLA006" '20
                Case 21
                    sRes = "MLA007" '21
                Case 22
                    ' For example, 22 gives "MLOBJ01". CreateCompanyTable then runs the 122-column
                    ' builder and creates that table.
                    sRes = "MLOBJ01" '22 - Back end Table
                Case 23
                    sRes = "Object Documents"
                Case 24
                    sRes = "DocTypes"
                Case 25
                    ' The name "Object_Contacts" comes out of case 25, but the definition is held
                    ' in the Contacts field and built by CompanyObject_Contacts, so the field name
                    ' and the table name differ.
                    sRes = "Object_Contacts"
                Case 26
                    ' For example, 26 gives "MLOBJ_Com1" and 35 gives "MLOBJ_Com10". Each of these
                    ' names makes CreateCompanyTable call CreateComments with that name and create
                    ' the table from the shared Comment field.
                    sRes = "MLOBJ_Com1"
                Case 27
                    sRes = "MLOBJ_Com2"
                Case 28
                    sRes = "MLOBJ_Com3"
                Case 29
                    sRes = "MLOBJ_Com4"
                Case 30
                    sRes = "MLOBJ_Com5"
                Case 31
                    sRes = "MLOBJ_Com6"
                Case 32
                    sRes = "MLOBJ_Com7"
                Case 33
                    sRes = "MLOBJ_Com8"
                Case 34
                    sRes = "MLOBJ_Com9"
                Case 35
                    sRes = "MLOBJ_Com10"
                Case 36
                    sRes = "MLOBJ02"
                Case 37
                    ' This is the one name that CreateCompanyTable does not build in this class.
                    ' It passes the name to a new ctOrder instead.
                    sRes = "MLODiscountGroup"
                Case Else
                    ' Only 1 to 37 give names, so running through 1 to 37 reaches every table this
                    ' method knows. 38 and above land here.
                    sRes = ""
            End Select
        Catch ex As Exception

        End Try

        ' An empty string means the number was not recognised.
        Return sRes


    End Function

    ''' <summary>
    ''' Builds the named table's definition into its class-level field, then hands that definition
    ''' to the data layer. It returns whatever CreateTable returns. It returns False when the name
    ''' has no case below or when anything in the block throws, so a caller cannot tell those two
    ''' outcomes apart.
    ''' </summary>
    Public Function CreateCompanyTable(ByVal sTable As String) As Boolean

        ' The Try covers the builders, every CreateTable call and the ctOrder call. An exception
        ' from any of them is traced by the handler below, and the function then ends with its
        ' default value, False.
        Try
            ' Names must match what GetTableNames returns exactly, spaces included. Under the
            ' default Option Compare Binary the match is case-sensitive, so "mlctf" falls through
            ' to the end and the function returns False.
            Select Case sTable
                ' Each branch runs two steps in a fixed order: the builder first, then CreateTable
                ' on that builder's field. The value CreateTable returns becomes this method's
                ' result.
                Case "MLCTF"
                    ' Each builder must run before its CreateTable call. CreateTable reads the
                    ' class-level definition that the builder has just overwritten, so skipping
                    ' the builder would send the previous definition or an empty one.
                    CompanyObject_MLCTF()
                    ' Every CreateTable call in this method passes 1 as its first argument. The
                    ' branches differ only in which definition goes with it.
                    Return BLLDF.CreateTable(1, MLCTF)
                Case "MLA001"
                    CompanyObject_MLA001()
                    Return BLLDF.CreateTable(1, MLA001)
                Case "MLA002"
                    CompanyObject_MLA002()
                    Return BLLDF.CreateTable(1, MLA002)
                Case "MLA003"
                    CompanyObject_MLA003()
                    Return BLLDF.CreateTable(1, MLA003)
                Case "MLA004"
                    CompanyObject_MLA004()
                    Return BLLDF.CreateTable(1, MLA004)
                ' The label keeps the space that GetTableNames returns and that
                ' CompanyObject_LanguageCodes writes into Name. "LanguageCodes" without the space
                ' would match no case and return False.
                Case "Language Codes"
                    CompanyObject_LanguageCodes()
                    Return BLLDF.CreateTable(1, LanguageCodes)
                Case "Reports"
                    CompanyObject_Reports()
                    Return BLLDF.CreateTable(1, Reports)
                Case "FilterDef"
                    CompanyObject_FilterDef()
                    Return BLLDF.CreateTable(1, FilterDef)
                Case "SortDef"
                    CompanyObject_SortDef()
                    Return BLLDF.CreateTable(1, SortDef)
                Case "MLB002"
                    CompanyObject_MLB002()
                    Return BLLDF.CreateTable(1, MLB002)
                Case "MLB003"
                    CompanyObject_MLB003()
                    Return BLLDF.CreateTable(1, MLB003)
                Case "Address Documents"
                    CompanyObject_AddressDocuments()
                    Return BLLDF.CreateTable(1, AddressDocuments)
                Case "Defaults"
                    CompanyObject_Defaults()
                    Return BLLDF.CreateTable(1, Defaults)
                Case "MLA005"
                    CompanyObject_MLA005()
                    Return BLLDF.CreateTable(1, MLA005)
                Case "HeaderImpDef"
                    ' Visual Basic identifiers ignore letter case, so the lower-case d in the
                    ' builder's name does not affect this call. The string label above, however,
                    ' is compared exactly.
                    CompanyObject_HeaderImpdef()
                    Return BLLDF.CreateTable(1, HeaderImpDef)
                Case "DetailImpDef"
                    CompanyObject_DetailImpDef()
                    Return BLLDF.CreateTable(1, DetailImpDef)
                Case "TitleSaluLink"
                    CompanyObject_TitleSaluLink()
                    Return BLLDF.CreateTable(1, TitleSaluLink)
                Case "ParentChildList"
                    CompanyObject_ParentChildList()
                    Return BLLDF.CreateTable(1, ParentChildList)
                Case "Report Names"
                    CompanyObject_ReportNames()
                    Return BLLDF.CreateTable(1, ReportNames)
                Case "MLA006"
                    CompanyObject_MLA006()
                    Return BLLDF.CreateTable(1, MLA006)
                Case "MLA007"
                    CompanyObject_MLA007()
                    Return BLLDF.CreateTable(1, MLA007)
                Case "MLOBJ01" 'Back End Table
                    CompanyObject_MLOBJ01()
                    Return BLLDF.CreateTable(1, MLOBJ01)
                Case "Object Documents"
                    CompanyObject_ObjectDocuments()
                    Return BLLDF.CreateTable(1, ObjectDocuments)
                Case "DocTypes"
                    CompanyObject_Doctypes()
                    Return BLLDF.CreateTable(1, DocTypes)
                Case "Object_Contacts"
                    ' The string "Object_Contacts" appears in this label, in GetTableNames case 25
                    ' and as the Name set by CompanyObject_Contacts. The three must stay the same
                    ' text.
                    CompanyObject_Contacts()
                    Return BLLDF.CreateTable(1, Contacts)

                ' The ten comment tables share one layout and one Comment definition. Only Name
                ' differs, and it comes from sTable, so each call rebuilds Comment for the
                ' requested table and replaces the one built before.
                Case "MLOBJ_Com1", "MLOBJ_Com2", "MLOBJ_Com3", "MLOBJ_Com4", "MLOBJ_Com5", "MLOBJ_Com6", "MLOBJ_Com7", "MLOBJ_Com8", "MLOBJ_Com9", "MLOBJ_Com10"
                    ' The Case list above guarantees that sTable is one of the ten comment names
                    ' here. The Comment definition therefore carries exactly one of those names.
                    CreateComments(sTable)
                    ' Comment carries only the most recent table name, so it has to be passed on
                    ' right after CreateComments and cannot be kept to create a different comment
                    ' table later.
                    Return BLLDF.CreateTable(1, Comment)
                Case "MLOBJ02"
                    ' Like the comment tables, MLOBJ02 gets a Code and Text layout. It is written
                    ' to its own field, Objtype, so it does not replace whatever Comment currently
                    ' holds.
                    CreateMLOBJ02(sTable)
                    ' Objtype takes its name from sTable, which is always "MLOBJ02" in this
                    ' branch.
                    Return BLLDF.CreateTable(1, Objtype)
                Case "MLODiscountGroup"
                    ' Number 37 names the order module's discount groups, built with its layout.
                    Return New ctOrder(g_nDatabaseType, BLLDF).CreateCompanyTable(sTable)

            End Select
        Catch ex As Exception
            ' The trace line carries the requested name and the full exception text. The caller
            ' only ever sees False, so this trace line records why the call failed.
            System.Diagnostics.Trace.TraceError("CreateCompanyTable(" & sTable & "): " & ex.ToString())
        End Try

    End Function
    ''' <summary>
    ''' Fills Contacts with five columns: a date, a 30-wide user text, a long text and two integers.
    ''' Each call rebuilds the whole definition, so running the builder twice gives the same result.
    ''' </summary>
    Private Sub CompanyObject_Contacts()
        ' On Error Resume Next skips any failing assignment and carries on with the next line. No
        ' error from building a definition ever reaches CreateCompanyTable, and a definition may
        ' go on with whatever was filled before the failure. Every builder below works the same
        ' way.
        On Error Resume Next

        ' ReDim takes the upper bound, not the count: Fields(4) gives five entries, 0 through 4.
        ' Every entry up to the bound must be named and typed below, so adding a column also means
        ' raising this bound.
        ReDim Contacts.Fields(4)
        ' ReDim without Preserve makes a new array, so each call starts from an empty field and
        ' index list and nothing from an earlier call survives in them.
        ReDim Contacts.Indexes(0)
        ' Each index owns its own Fields array, sized the same way; Fields(0) makes a one-column
        ' index. Every index declared by the ReDim above needs its own line like this.
        ReDim Contacts.Indexes(0).Fields(0)

        ' The Name written here must equal the Case label that chose this builder. CreateTable
        ' receives only the definition and never sees sTable.
        Contacts.Name = "Object_Contacts"

        ' Indexes refer to their columns by Name rather than by position in Fields. The key below
        ' therefore finds ConNr by its text, whichever slot ConNr takes.
        Contacts.Fields(0).Name = "ConDate"
        Contacts.Fields(0).Type = adDate
        Contacts.Fields(1).Name = "ConUser"
        Contacts.Fields(1).Type = adWChar
        Contacts.Fields(1).Len = 30
        Contacts.Fields(2).Name = "ConText"
        Contacts.Fields(2).Type = adLongVarWChar
        Contacts.Fields(3).Name = "ObjNr"
        Contacts.Fields(3).Type = adInteger
        Contacts.Fields(4).Name = "ConNr"
        Contacts.Fields(4).Type = adInteger
        ' ConNr auto-increments and is the only keyed column, so it is the row identity. ObjNr has
        ' no index in this definition.
        Contacts.Fields(4).AuotoInc = True

        ' Most builders name their primary key index PrimaryKey. SortDef, FilterDef, HeaderImpDef,
        ' MLB002 and MLA001 use other names, DetailImpDef has no primary key, and MLB001 and
        ' MLA007 have no indexes at all.
        Contacts.Indexes(0).Name = "PrimaryKey"
        Contacts.Indexes(0).Fields(0).Name = "ConNr"
        Contacts.Indexes(0).PrimaryKey = True

        ' Name and SetDefault are not touched by the ReDims above, so every builder sets both
        ' again on each call.
        Contacts.SetDefault = False

    End Sub
    ''' <summary>
    ''' Defines eight columns for documents grouped by AdrsNr: a description, date, file name, path,
    ''' version and remarks, plus DocNr to number each document. Description, DocName, DocPath and
    ''' VerNr are the four columns that are 255 wide.
    ''' </summary>
    Private Sub CompanyObject_AddressDocuments()
        On Error Resume Next

        ReDim AddressDocuments.Fields(7)
        ' Two indexes, each with one column: the primary key on the auto-increment DocNr, and
        ' AdrsNrKey on AdrsNr.
        ReDim AddressDocuments.Indexes(1)
        ReDim AddressDocuments.Indexes(0).Fields(0)
        ReDim AddressDocuments.Indexes(1).Fields(0)

        AddressDocuments.Name = "Address Documents"

        ' Nothing here marks AdrsNr as primary or auto-increment, so its value has to be supplied
        ' by whoever inserts the row.
        AddressDocuments.Fields(0).Name = "AdrsNr"
        AddressDocuments.Fields(0).Type = adInteger
        AddressDocuments.Fields(1).Name = "Description"
        AddressDocuments.Fields(1).Type = adWChar
        AddressDocuments.Fields(1).Len = 255
        AddressDocuments.Fields(2).Name = "DocDate"
        AddressDocuments.Fields(2).Type = adDate
        AddressDocuments.Fields(3).Name = "DocName"
        AddressDocuments.Fields(3).Type = adWChar
        AddressDocuments.Fields(3).Len = 255
        AddressDocuments.Fields(4).Name = "DocNr"
        AddressDocuments.Fields(4).Type = adInteger
        AddressDocuments.Fields(4).AuotoInc = True
        AddressDocuments.Fields(5).Name = "DocPath"
        AddressDocuments.Fields(5).Type = adWChar
        AddressDocuments.Fields(5).Len = 255
        AddressDocuments.Fields(6).Name = "Remarks"
        AddressDocuments.Fields(6).Type = adLongVarWChar
        ' VerNr is text, not a number. Sorting by it compares strings, so "10" comes before "9".
        AddressDocuments.Fields(7).Name = "VerNr"
        AddressDocuments.Fields(7).Type = adWChar
        AddressDocuments.Fields(7).Len = 255

        AddressDocuments.Indexes(0).Name = "PrimaryKey"
        AddressDocuments.Indexes(0).Fields(0).Name = "DocNr"
        AddressDocuments.Indexes(0).PrimaryKey = True
        AddressDocuments.Indexes(1).Name = "AdrsNrKey"
        AddressDocuments.Indexes(1).Fields(0).Name = "AdrsNr"

        AddressDocuments.SetDefault = False


    End Sub
    ''' <summary>
    ''' Two columns: DocType, an integer primary key, and a 50-wide Description. DocType is not
    ''' auto-increment, so each type number has to be supplied when a row is written.
    ''' </summary>
    Private Sub CompanyObject_Doctypes()
        On Error Resume Next

        ReDim DocTypes.Fields(1)
        ReDim DocTypes.Indexes(0)
        ReDim DocTypes.Indexes(0).Fields(0)

        DocTypes.Name = "DocTypes"

        DocTypes.Fields(0).Name = "DocType"
        ' 3 is the same value as adInteger, so DocType is created as an integer column.
        DocTypes.Fields(0).Type = 3
        DocTypes.Fields(1).Name = "Description"
        DocTypes.Fields(1).Type = adWChar
        DocTypes.Fields(1).Len = 50

        DocTypes.Indexes(0).Name = "PrimaryKey"
        DocTypes.Indexes(0).Fields(0).Name = "DocType"
        DocTypes.Indexes(0).PrimaryKey = True

        DocTypes.SetDefault = False


    End Sub
    ''' <summary>
    ''' Links SaluNr values to TitleNr values in three integer columns, with Nr numbering each link
    ''' row.
    ''' </summary>
    Private Sub CompanyObject_TitleSaluLink()
        On Error Resume Next

        ReDim TitleSaluLink.Fields(2)
        ' Four indexes: the primary key on Nr, one each on SaluNr and TitleNr, and TSNrKey on
        ' both. Indexes(3).Fields(1) gives TSNrKey its two columns.
        ReDim TitleSaluLink.Indexes(3)
        ReDim TitleSaluLink.Indexes(0).Fields(0)
        ReDim TitleSaluLink.Indexes(1).Fields(0)
        ReDim TitleSaluLink.Indexes(2).Fields(0)
        ReDim TitleSaluLink.Indexes(3).Fields(1)

        TitleSaluLink.Name = "TitleSaluLink"

        ' Nr is the only auto-increment column. SaluNr and TitleNr are plain integers, so their
        ' values come from the caller.
        TitleSaluLink.Fields(0).Name = "Nr"
        TitleSaluLink.Fields(0).Type = adInteger
        TitleSaluLink.Fields(0).AuotoInc = True
        TitleSaluLink.Fields(1).Name = "SaluNr"
        TitleSaluLink.Fields(1).Type = adInteger
        TitleSaluLink.Fields(2).Name = "TitleNr"
        TitleSaluLink.Fields(2).Type = adInteger

        TitleSaluLink.Indexes(0).Name = "PrimaryKey"
        TitleSaluLink.Indexes(0).Fields(0).Name = "Nr"
        TitleSaluLink.Indexes(0).PrimaryKey = True
        TitleSaluLink.Indexes(1).Name = "SaluNrKey"
        TitleSaluLink.Indexes(1).Fields(0).Name = "SaluNr"
        TitleSaluLink.Indexes(2).Name = "TitleNrKey"
        TitleSaluLink.Indexes(2).Fields(0).Name = "TitleNr"
        ' TSNrKey lists TitleNr before SaluNr, and the order of columns inside an index follows
        ' the Fields index.
        TitleSaluLink.Indexes(3).Name = "TSNrKey"
        TitleSaluLink.Indexes(3).Fields(0).Name = "TitleNr"
        TitleSaluLink.Indexes(3).Fields(1).Name = "SaluNr"

        TitleSaluLink.SetDefault = False


    End Sub
    ''' <summary>
    ''' Defines the ten-column store for saved sort definitions: the four audit columns, a two-wide
    ''' code, a 50-wide name, an auto-increment number, and three long-text columns for fields,
    ''' order and defined SQL. It has three one-column indexes, one each on number, code and name.
    ''' </summary>
    Private Sub CompanyObject_SortDef()
        On Error Resume Next

        ReDim SortDef.Fields(9)
        ReDim SortDef.Indexes(2)
        ReDim SortDef.Indexes(0).Fields(0)
        ReDim SortDef.Indexes(1).Fields(0)
        ReDim SortDef.Indexes(2).Fields(0)

        SortDef.Name = "SortDef"

        ' The four audit columns, "Date Entered", "Date Updated", "Entered By" and "Updated By",
        ' appear in FilterDef, Report Names and MLA001 to MLA006 as well. Their names contain
        ' spaces, and the two user columns are 10 wide here.
        SortDef.Fields(0).Name = "Date Entered"
        SortDef.Fields(0).Type = adDate
        SortDef.Fields(1).Name = "Date Updated"
        SortDef.Fields(1).Type = adDate
        SortDef.Fields(2).Name = "Entered By"
        SortDef.Fields(2).Type = adWChar
        SortDef.Fields(2).Len = 10
        SortDef.Fields(3).Name = "SRTCode"
        SortDef.Fields(3).Type = adWChar
        ' SRTCode is two wide, the same width as FLTCode in FilterDef.
        SortDef.Fields(3).Len = 2
        ' Long-text columns carry no Len, so the stored SQL, the field list and the order list are
        ' not cut to a fixed width.
        SortDef.Fields(4).Name = "SRTDefinedSQL"
        SortDef.Fields(4).Type = adLongVarWChar
        SortDef.Fields(5).Name = "SRTFields"
        SortDef.Fields(5).Type = adLongVarWChar
        SortDef.Fields(6).Name = "SRTName"
        SortDef.Fields(6).Type = adWChar
        SortDef.Fields(6).Len = 50
        SortDef.Fields(7).Name = "SRTNum"
        SortDef.Fields(7).Type = adInteger
        SortDef.Fields(7).AuotoInc = True
        SortDef.Fields(8).Name = "SRTOrder"
        SortDef.Fields(8).Type = adLongVarWChar
        SortDef.Fields(9).Name = "Updated By"
        SortDef.Fields(9).Type = adWChar
        SortDef.Fields(9).Len = 10

        ' The primary key here is named SRTNumKey, not PrimaryKey, and the same holds for
        ' FilterDef, HeaderImpDef and MLB002. Code that looks up a key by name has to use these
        ' names.
        SortDef.Indexes(0).Name = "SRTNumKey"
        SortDef.Indexes(0).Fields(0).Name = "SRTNum"
        SortDef.Indexes(0).PrimaryKey = True
        SortDef.Indexes(1).Name = "SRTCodeKey"
        SortDef.Indexes(1).Fields(0).Name = "SRTCode"
        SortDef.Indexes(2).Name = "SRTNameKey"
        SortDef.Indexes(2).Fields(0).Name = "SRTName"

        SortDef.SetDefault = False


    End Sub
    ''' <summary>
    ''' Seventeen columns for report entries: printer flags, three small-integer counters (Copies,
    ''' Kopien and Originale), file name and path, a display name, remarks, and the Module and
    ''' Report numbers. Key is the auto-increment column.
    ''' </summary>
    Private Sub CompanyObject_ReportNames()
        On Error Resume Next

        ' 17 columns (0 to 16) and three indexes. Only index 1, the primary key, has three
        ' columns.
        ReDim ReportNames.Fields(16)
        ReDim ReportNames.Indexes(2)
        ReDim ReportNames.Indexes(0).Fields(0)
        ReDim ReportNames.Indexes(1).Fields(2)
        ReDim ReportNames.Indexes(2).Fields(0)

        ReportNames.Name = "Report Names"

        ReportNames.Fields(0).Name = "bUsePrinter2"
        ReportNames.Fields(0).Type = adBoolean
        ReportNames.Fields(1).Name = "Copies"
        ReportNames.Fields(1).Type = adSmallInt
        ReportNames.Fields(2).Name = "Date Entered"
        ReportNames.Fields(2).Type = adDate
        ReportNames.Fields(3).Name = "Date Updated"
        ReportNames.Fields(3).Type = adDate
        ' Default is an SQL reserved word, and several names here contain spaces. Queries against
        ' this table must therefore quote these column names.
        ReportNames.Fields(4).Name = "Default"
        ReportNames.Fields(4).Type = adBoolean
        ReportNames.Fields(5).Name = "Entered By"
        ReportNames.Fields(5).Type = adWChar
        ReportNames.Fields(5).Len = 10
        ReportNames.Fields(6).Name = "Filename"
        ReportNames.Fields(6).Type = adWChar
        ReportNames.Fields(6).Len = 150
        ReportNames.Fields(7).Name = "Key"
        ReportNames.Fields(7).Type = adInteger
        ReportNames.Fields(7).AuotoInc = True
        ' Kopien is a separate small-integer column next to Copies. Both are defined, and neither
        ' takes the other's place.
        ReportNames.Fields(8).Name = "Kopien"
        ReportNames.Fields(8).Type = adSmallInt
        ReportNames.Fields(9).Name = "Module"
        ReportNames.Fields(9).Type = adSmallInt
        ReportNames.Fields(10).Name = "Name"
        ReportNames.Fields(10).Type = adWChar
        ReportNames.Fields(10).Len = 30
        ReportNames.Fields(11).Name = "Originale"
        ReportNames.Fields(11).Type = adSmallInt
        ReportNames.Fields(12).Name = "Path"
        ReportNames.Fields(12).Type = adWChar
        ReportNames.Fields(12).Len = 250
        ReportNames.Fields(13).Name = "Remarks"
        ReportNames.Fields(13).Type = adWChar
        ReportNames.Fields(13).Len = 50
        ReportNames.Fields(14).Name = "Report"
        ReportNames.Fields(14).Type = adSmallInt
        ReportNames.Fields(15).Name = "Updated By"
        ReportNames.Fields(15).Type = adWChar
        ReportNames.Fields(15).Len = 10
        ReportNames.Fields(16).Name = "UseSelectedPrinter"
        ReportNames.Fields(16).Type = adBoolean
        ' NameKey and FilenameKey are plain indexes. A lookup by report name or file name can use
        ' one of them without going through the three-column primary key.
        ReportNames.Indexes(0).Name = "NameKey"
        ReportNames.Indexes(0).Fields(0).Name = "Name"
        ' Key column order follows the Fields index: Module, then Report, then Key. Because Key
        ' auto-increments, Module and Report alone may repeat across rows.
        ReportNames.Indexes(1).Name = "PrimaryKey"
        ReportNames.Indexes(1).Fields(0).Name = "Module"
        ReportNames.Indexes(1).Fields(1).Name = "Report"
        ReportNames.Indexes(1).Fields(2).Name = "Key"
        ReportNames.Indexes(1).PrimaryKey = True
        ReportNames.Indexes(2).Name = "FilenameKey"
        ReportNames.Indexes(2).Fields(0).Name = "Filename"

        ' SetDefault is True here, as it is for MLOBJ01, MLB001, MLB002, Defaults, HeaderImpDef,
        ' MLA001 and MLA002. Every other table passes False.
        ReportNames.SetDefault = True
    End Sub
    ''' <summary>
    ''' Stores pairs of integers, Parent and Child, with an auto-increment Nr numbering the rows.
    ''' </summary>
    Private Sub CompanyObject_ParentChildList()
        On Error Resume Next

        ReDim ParentChildList.Fields(2)
        ReDim ParentChildList.Indexes(2)
        ' Index 0 gets two slots because it is the Parent and Child key. The other two indexes
        ' hold one column each.
        ReDim ParentChildList.Indexes(0).Fields(1)
        ReDim ParentChildList.Indexes(1).Fields(0)
        ReDim ParentChildList.Indexes(2).Fields(0)

        ParentChildList.Name = "ParentChildList"

        ParentChildList.Fields(0).Name = "Child"
        ParentChildList.Fields(0).Type = adInteger
        ParentChildList.Fields(1).Name = "Nr"
        ParentChildList.Fields(1).Type = adInteger
        ParentChildList.Fields(1).AuotoInc = True
        ParentChildList.Fields(2).Name = "Parent"
        ParentChildList.Fields(2).Type = adInteger

        ' The primary key is the Parent and Child pair, not the auto-increment Nr. Each pair can
        ' occur only once, while Nr still numbers the rows. ChildKey and ParentKey allow lookups
        ' from either side.
        ParentChildList.Indexes(0).Name = "PrimaryKey"
        ParentChildList.Indexes(0).Fields(0).Name = "Parent"
        ParentChildList.Indexes(0).Fields(1).Name = "Child"
        ParentChildList.Indexes(0).PrimaryKey = True
        ParentChildList.Indexes(1).Name = "ChildKey"
        ParentChildList.Indexes(1).Fields(0).Name = "Child"
        ParentChildList.Indexes(2).Name = "ParentKey"
        ParentChildList.Indexes(2).Fields(0).Name = "Parent"

        ParentChildList.SetDefault = False

    End Sub
    ''' <summary>
    ''' DocNr auto-increments separately in this table and in Address Documents. DocNr values in the
    ''' two tables are counted on their own and may coincide.
    ''' </summary>
    Private Sub CompanyObject_ObjectDocuments()
        On Error Resume Next

        ReDim ObjectDocuments.Fields(7)
        ' This repeats the Address Documents layout with ObjNr and ObjNrKey in place of AdrsNr.
        ' Because fields run in text order of their names, ObjNr sits at index 5 rather than 0.
        ReDim ObjectDocuments.Indexes(1)
        ReDim ObjectDocuments.Indexes(0).Fields(0)
        ReDim ObjectDocuments.Indexes(1).Fields(0)

        ObjectDocuments.Name = "Object Documents"

        ObjectDocuments.Fields(0).Name = "Description"
        ObjectDocuments.Fields(0).Type = adWChar
        ObjectDocuments.Fields(0).Len = 255
        ObjectDocuments.Fields(1).Name = "DocDate"
        ObjectDocuments.Fields(1).Type = adDate
        ObjectDocuments.Fields(2).Name = "DocName"
        ObjectDocuments.Fields(2).Type = adWChar
        ObjectDocuments.Fields(2).Len = 255
        ObjectDocuments.Fields(3).Name = "DocNr"
        ObjectDocuments.Fields(3).Type = adInteger
        ObjectDocuments.Fields(3).AuotoInc = True
        ObjectDocuments.Fields(4).Name = "DocPath"
        ObjectDocuments.Fields(4).Type = adWChar
        ObjectDocuments.Fields(4).Len = 255
        ' ObjNr is a plain integer with no auto-increment, so the caller supplies the number that
        ' groups documents under an object.
        ObjectDocuments.Fields(5).Name = "ObjNr"
        ObjectDocuments.Fields(5).Type = adInteger
        ObjectDocuments.Fields(6).Name = "Remarks"
        ObjectDocuments.Fields(6).Type = adLongVarWChar
        ObjectDocuments.Fields(7).Name = "VerNr"
        ObjectDocuments.Fields(7).Type = adWChar
        ObjectDocuments.Fields(7).Len = 255

        ObjectDocuments.Indexes(0).Name = "PrimaryKey"
        ObjectDocuments.Indexes(0).Fields(0).Name = "DocNr"
        ObjectDocuments.Indexes(0).PrimaryKey = True
        ObjectDocuments.Indexes(1).Name = "ObjNrKey"
        ObjectDocuments.Indexes(1).Fields(0).Name = "ObjNr"

        ObjectDocuments.SetDefault = False


    End Sub
    ''' <summary>
    ''' Builds the main object table. It has an auto-increment Nr as its only key, three default
    ''' link numbers, and numbered families of check, date, number and text columns. Every text
    ''' column is 50 wide, every number column is a plain integer, and Objdescription is the one
    ''' long-text column.
    ''' </summary>
    Private Sub CompanyObject_MLOBJ01()
        On Error Resume Next

        ' An upper bound of 121 means 122 columns. They are made up of 4 number columns, 20
        ' checks, 20 dates, the description and name, 20 numeric fields and 40 texts (indexes 66
        ' to 105). After those come the serial number, 5 more dates and 10 more texts.
        ReDim MLOBJ01.Fields(121)
        ReDim MLOBJ01.Indexes(0)
        ReDim MLOBJ01.Indexes(0).Fields(0)

        MLOBJ01.Name = "MLOBJ01"

        ' Fields 0 to 105 run in text order of their names, so Objcheck10 comes before Objcheck2.
        ' Any entry inserted into that run would shift every later index and bound.
        MLOBJ01.Fields(0).Name = "DefaultAdrnum"
        MLOBJ01.Fields(0).Type = adInteger
        MLOBJ01.Fields(1).Name = "DefaultCorrnum"
        MLOBJ01.Fields(1).Type = adInteger
        MLOBJ01.Fields(2).Name = "DefaultCusnum"
        MLOBJ01.Fields(2).Type = adInteger
        MLOBJ01.Fields(3).Name = "Nr"
        MLOBJ01.Fields(3).Type = adInteger
        MLOBJ01.Fields(3).AuotoInc = True
        MLOBJ01.Fields(4).Name = "Objcheck1"
        MLOBJ01.Fields(4).Type = adBoolean
        MLOBJ01.Fields(5).Name = "Objcheck10"
        MLOBJ01.Fields(5).Type = adBoolean
        MLOBJ01.Fields(6).Name = "Objcheck11"
        MLOBJ01.Fields(6).Type = adBoolean
        MLOBJ01.Fields(7).Name = "Objcheck12"
        MLOBJ01.Fields(7).Type = adBoolean
        MLOBJ01.Fields(8).Name = "Objcheck13"
        MLOBJ01.Fields(8).Type = adBoolean
        MLOBJ01.Fields(9).Name = "Objcheck14"
        MLOBJ01.Fields(9).Type = adBoolean
        MLOBJ01.Fields(10).Name = "Objcheck15"
        MLOBJ01.Fields(10).Type = adBoolean
        MLOBJ01.Fields(11).Name = "Objcheck16"
        MLOBJ01.Fields(11).Type = adBoolean
        MLOBJ01.Fields(12).Name = "Objcheck17"
        MLOBJ01.Fields(12).Type = adBoolean
        MLOBJ01.Fields(13).Name = "Objcheck18"
        MLOBJ01.Fields(13).Type = adBoolean
        MLOBJ01.Fields(14).Name = "Objcheck19"
        MLOBJ01.Fields(14).Type = adBoolean
        MLOBJ01.Fields(15).Name = "Objcheck2"
        MLOBJ01.Fields(15).Type = adBoolean
        MLOBJ01.Fields(16).Name = "Objcheck20"
        MLOBJ01.Fields(16).Type = adBoolean
        MLOBJ01.Fields(17).Name = "Objcheck3"
        MLOBJ01.Fields(17).Type = adBoolean
        MLOBJ01.Fields(18).Name = "Objcheck4"
        MLOBJ01.Fields(18).Type = adBoolean
        MLOBJ01.Fields(19).Name = "Objcheck5"
        MLOBJ01.Fields(19).Type = adBoolean
        MLOBJ01.Fields(20).Name = "Objcheck6"
        MLOBJ01.Fields(20).Type = adBoolean
        MLOBJ01.Fields(21).Name = "Objcheck7"
        MLOBJ01.Fields(21).Type = adBoolean
        MLOBJ01.Fields(22).Name = "Objcheck8"
        MLOBJ01.Fields(22).Type = adBoolean
        MLOBJ01.Fields(23).Name = "Objcheck9"
        MLOBJ01.Fields(23).Type = adBoolean
        MLOBJ01.Fields(24).Name = "Objdate1"
        MLOBJ01.Fields(24).Type = adDate
        MLOBJ01.Fields(25).Name = "Objdate10"
        MLOBJ01.Fields(25).Type = adDate
        MLOBJ01.Fields(26).Name = "Objdate11"
        MLOBJ01.Fields(26).Type = adDate
        MLOBJ01.Fields(27).Name = "Objdate12"
        MLOBJ01.Fields(27).Type = adDate
        MLOBJ01.Fields(28).Name = "Objdate13"
        MLOBJ01.Fields(28).Type = adDate
        MLOBJ01.Fields(29).Name = "Objdate14"
        MLOBJ01.Fields(29).Type = adDate
        MLOBJ01.Fields(30).Name = "Objdate15"
        MLOBJ01.Fields(30).Type = adDate
        MLOBJ01.Fields(31).Name = "Objdate16"
        MLOBJ01.Fields(31).Type = adDate
        MLOBJ01.Fields(32).Name = "Objdate17"
        MLOBJ01.Fields(32).Type = adDate
        MLOBJ01.Fields(33).Name = "Objdate18"
        MLOBJ01.Fields(33).Type = adDate
        MLOBJ01.Fields(34).Name = "Objdate19"
        MLOBJ01.Fields(34).Type = adDate
        MLOBJ01.Fields(35).Name = "Objdate2"
        MLOBJ01.Fields(35).Type = adDate
        MLOBJ01.Fields(36).Name = "Objdate20"
        MLOBJ01.Fields(36).Type = adDate
        MLOBJ01.Fields(37).Name = "Objdate3"
        MLOBJ01.Fields(37).Type = adDate
        MLOBJ01.Fields(38).Name = "Objdate4"
        MLOBJ01.Fields(38).Type = adDate
        MLOBJ01.Fields(39).Name = "Objdate5"
        MLOBJ01.Fields(39).Type = adDate
        MLOBJ01.Fields(40).Name = "Objdate6"
        MLOBJ01.Fields(40).Type = adDate
        MLOBJ01.Fields(41).Name = "Objdate7"
        MLOBJ01.Fields(41).Type = adDate
        MLOBJ01.Fields(42).Name = "Objdate8"
        MLOBJ01.Fields(42).Type = adDate
        MLOBJ01.Fields(43).Name = "Objdate9"
        MLOBJ01.Fields(43).Type = adDate
        MLOBJ01.Fields(44).Name = "Objdescription"
        MLOBJ01.Fields(44).Type = adLongVarWChar
        ' Objname is 50 wide like the Objtext columns, and it has no index of its own.
        MLOBJ01.Fields(45).Name = "Objname"
        MLOBJ01.Fields(45).Type = adWChar
        MLOBJ01.Fields(45).Len = 50
        MLOBJ01.Fields(46).Name = "Objnumfield1"
        MLOBJ01.Fields(46).Type = adInteger
        MLOBJ01.Fields(47).Name = "Objnumfield10"
        MLOBJ01.Fields(47).Type = adInteger
        MLOBJ01.Fields(48).Name = "Objnumfield11"
        MLOBJ01.Fields(48).Type = adInteger
        MLOBJ01.Fields(49).Name = "Objnumfield12"
        MLOBJ01.Fields(49).Type = adInteger
        MLOBJ01.Fields(50).Name = "Objnumfield13"
        MLOBJ01.Fields(50).Type = adInteger
        MLOBJ01.Fields(51).Name = "Objnumfield14"
        MLOBJ01.Fields(51).Type = adInteger
        MLOBJ01.Fields(52).Name = "Objnumfield15"
        MLOBJ01.Fields(52).Type = adInteger
        MLOBJ01.Fields(53).Name = "Objnumfield16"
        MLOBJ01.Fields(53).Type = adInteger
        MLOBJ01.Fields(54).Name = "Objnumfield17"
        MLOBJ01.Fields(54).Type = adInteger
        MLOBJ01.Fields(55).Name = "Objnumfield18"
        MLOBJ01.Fields(55).Type = adInteger
        MLOBJ01.Fields(56).Name = "Objnumfield19"
        MLOBJ01.Fields(56).Type = adInteger
        MLOBJ01.Fields(57).Name = "Objnumfield2"
        MLOBJ01.Fields(57).Type = adInteger
        MLOBJ01.Fields(58).Name = "Objnumfield20"
        MLOBJ01.Fields(58).Type = adInteger
        MLOBJ01.Fields(59).Name = "Objnumfield3"
        MLOBJ01.Fields(59).Type = adInteger
        MLOBJ01.Fields(60).Name = "Objnumfield4"
        MLOBJ01.Fields(60).Type = adInteger
        MLOBJ01.Fields(61).Name = "Objnumfield5"
        MLOBJ01.Fields(61).Type = adInteger
        MLOBJ01.Fields(62).Name = "Objnumfield6"
        MLOBJ01.Fields(62).Type = adInteger
        MLOBJ01.Fields(63).Name = "Objnumfield7"
        MLOBJ01.Fields(63).Type = adInteger
        MLOBJ01.Fields(64).Name = "Objnumfield8"
        MLOBJ01.Fields(64).Type = adInteger
        MLOBJ01.Fields(65).Name = "Objnumfield9"
        MLOBJ01.Fields(65).Type = adInteger
        MLOBJ01.Fields(66).Name = "Objtext1"
        MLOBJ01.Fields(66).Type = adWChar
        MLOBJ01.Fields(66).Len = 50
        MLOBJ01.Fields(67).Name = "Objtext10"
        MLOBJ01.Fields(67).Type = adWChar
        MLOBJ01.Fields(67).Len = 50
        MLOBJ01.Fields(68).Name = "Objtext11"
        MLOBJ01.Fields(68).Type = adWChar
        MLOBJ01.Fields(68).Len = 50
        MLOBJ01.Fields(69).Name = "Objtext12"
        MLOBJ01.Fields(69).Type = adWChar
        MLOBJ01.Fields(69).Len = 50
        MLOBJ01.Fields(70).Name = "Objtext13"
        MLOBJ01.Fields(70).Type = adWChar
        MLOBJ01.Fields(70).Len = 50
        MLOBJ01.Fields(71).Name = "Objtext14"
        MLOBJ01.Fields(71).Type = adWChar
        MLOBJ01.Fields(71).Len = 50
        MLOBJ01.Fields(72).Name = "Objtext15"
        MLOBJ01.Fields(72).Type = adWChar
        MLOBJ01.Fields(72).Len = 50
        MLOBJ01.Fields(73).Name = "Objtext16"
        MLOBJ01.Fields(73).Type = adWChar
        MLOBJ01.Fields(73).Len = 50
        MLOBJ01.Fields(74).Name = "Objtext17"
        MLOBJ01.Fields(74).Type = adWChar
        MLOBJ01.Fields(74).Len = 50
        MLOBJ01.Fields(75).Name = "Objtext18"
        MLOBJ01.Fields(75).Type = adWChar
        MLOBJ01.Fields(75).Len = 50
        MLOBJ01.Fields(76).Name = "Objtext19"
        MLOBJ01.Fields(76).Type = adWChar
        MLOBJ01.Fields(76).Len = 50
        MLOBJ01.Fields(77).Name = "Objtext2"
        MLOBJ01.Fields(77).Type = adWChar
        MLOBJ01.Fields(77).Len = 50
        MLOBJ01.Fields(78).Name = "Objtext20"
        MLOBJ01.Fields(78).Type = adWChar
        MLOBJ01.Fields(78).Len = 50
        MLOBJ01.Fields(79).Name = "Objtext21"
        MLOBJ01.Fields(79).Type = adWChar
        MLOBJ01.Fields(79).Len = 50
        MLOBJ01.Fields(80).Name = "Objtext22"
        MLOBJ01.Fields(80).Type = adWChar
        MLOBJ01.Fields(80).Len = 50
        MLOBJ01.Fields(81).Name = "Objtext23"
        MLOBJ01.Fields(81).Type = adWChar
        MLOBJ01.Fields(81).Len = 50
        MLOBJ01.Fields(82).Name = "Objtext24"
        MLOBJ01.Fields(82).Type = adWChar
        MLOBJ01.Fields(82).Len = 50
        MLOBJ01.Fields(83).Name = "Objtext25"
        MLOBJ01.Fields(83).Type = adWChar
        MLOBJ01.Fields(83).Len = 50
        MLOBJ01.Fields(84).Name = "Objtext26"
        MLOBJ01.Fields(84).Type = adWChar
        MLOBJ01.Fields(84).Len = 50
        MLOBJ01.Fields(85).Name = "Objtext27"
        MLOBJ01.Fields(85).Type = adWChar
        MLOBJ01.Fields(85).Len = 50
        MLOBJ01.Fields(86).Name = "Objtext28"
        MLOBJ01.Fields(86).Type = adWChar
        MLOBJ01.Fields(86).Len = 50
        MLOBJ01.Fields(87).Name = "Objtext29"
        MLOBJ01.Fields(87).Type = adWChar
        MLOBJ01.Fields(87).Len = 50
        MLOBJ01.Fields(88).Name = "Objtext3"
        MLOBJ01.Fields(88).Type = adWChar
        MLOBJ01.Fields(88).Len = 50
        MLOBJ01.Fields(89).Name = "Objtext30"
        MLOBJ01.Fields(89).Type = adWChar
        MLOBJ01.Fields(89).Len = 50
        MLOBJ01.Fields(90).Name = "Objtext31"
        MLOBJ01.Fields(90).Type = adWChar
        MLOBJ01.Fields(90).Len = 50
        MLOBJ01.Fields(91).Name = "Objtext32"
        MLOBJ01.Fields(91).Type = adWChar
        MLOBJ01.Fields(91).Len = 50
        MLOBJ01.Fields(92).Name = "Objtext33"
        MLOBJ01.Fields(92).Type = adWChar
        MLOBJ01.Fields(92).Len = 50
        MLOBJ01.Fields(93).Name = "Objtext34"
        MLOBJ01.Fields(93).Type = adWChar
        MLOBJ01.Fields(93).Len = 50
        MLOBJ01.Fields(94).Name = "Objtext35"
        MLOBJ01.Fields(94).Type = adWChar
        MLOBJ01.Fields(94).Len = 50
        MLOBJ01.Fields(95).Name = "Objtext36"
        MLOBJ01.Fields(95).Type = adWChar
        MLOBJ01.Fields(95).Len = 50
        MLOBJ01.Fields(96).Name = "Objtext37"
        MLOBJ01.Fields(96).Type = adWChar
        MLOBJ01.Fields(96).Len = 50
        MLOBJ01.Fields(97).Name = "Objtext38"
        MLOBJ01.Fields(97).Type = adWChar
        MLOBJ01.Fields(97).Len = 50
        MLOBJ01.Fields(98).Name = "Objtext39"
        MLOBJ01.Fields(98).Type = adWChar
        MLOBJ01.Fields(98).Len = 50
        MLOBJ01.Fields(99).Name = "Objtext4"
        MLOBJ01.Fields(99).Type = adWChar
        MLOBJ01.Fields(99).Len = 50
        MLOBJ01.Fields(100).Name = "Objtext40"
        MLOBJ01.Fields(100).Type = adWChar
        MLOBJ01.Fields(100).Len = 50
        MLOBJ01.Fields(101).Name = "Objtext5"
        MLOBJ01.Fields(101).Type = adWChar
        MLOBJ01.Fields(101).Len = 50
        MLOBJ01.Fields(102).Name = "Objtext6"
        MLOBJ01.Fields(102).Type = adWChar
        MLOBJ01.Fields(102).Len = 50
        MLOBJ01.Fields(103).Name = "Objtext7"
        MLOBJ01.Fields(103).Type = adWChar
        MLOBJ01.Fields(103).Len = 50
        MLOBJ01.Fields(104).Name = "Objtext8"
        MLOBJ01.Fields(104).Type = adWChar
        MLOBJ01.Fields(104).Len = 50
        MLOBJ01.Fields(105).Name = "Objtext9"
        MLOBJ01.Fields(105).Type = adWChar
        MLOBJ01.Fields(105).Len = 50
        ' From index 106 the names leave text order. New columns go after the last entry, and the
        ' ReDim bound above has to be raised to match.
        MLOBJ01.Fields(106).Name = "ObjSerialNo"
        MLOBJ01.Fields(106).Type = adWChar
        MLOBJ01.Fields(106).Len = 50
        ' Objdate21 to Objdate25 continue the Objdate family at the end of the array rather than
        ' after Objdate9. Code that walks Fields by index cannot assume a family is in one block.
        MLOBJ01.Fields(107).Name = "Objdate21"
        MLOBJ01.Fields(107).Type = adDate
        MLOBJ01.Fields(108).Name = "Objdate22"
        MLOBJ01.Fields(108).Type = adDate
        MLOBJ01.Fields(109).Name = "Objdate23"
        MLOBJ01.Fields(109).Type = adDate
        MLOBJ01.Fields(110).Name = "Objdate24"
        MLOBJ01.Fields(110).Type = adDate
        MLOBJ01.Fields(111).Name = "Objdate25"
        MLOBJ01.Fields(111).Type = adDate
        ' Objtext41 to Objtext50 bring the text family to 50 columns. They are split across
        ' indexes 66 to 105 and 112 to 121, which are 40 and 10 entries.
        MLOBJ01.Fields(112).Name = "Objtext41"
        MLOBJ01.Fields(112).Type = adWChar
        MLOBJ01.Fields(112).Len = 50
        MLOBJ01.Fields(113).Name = "Objtext42"
        MLOBJ01.Fields(113).Type = adWChar
        MLOBJ01.Fields(113).Len = 50
        MLOBJ01.Fields(114).Name = "Objtext43"
        MLOBJ01.Fields(114).Type = adWChar
        MLOBJ01.Fields(114).Len = 50
        MLOBJ01.Fields(115).Name = "Objtext44"
        MLOBJ01.Fields(115).Type = adWChar
        MLOBJ01.Fields(115).Len = 50
        MLOBJ01.Fields(116).Name = "Objtext45"
        MLOBJ01.Fields(116).Type = adWChar
        MLOBJ01.Fields(116).Len = 50
        MLOBJ01.Fields(117).Name = "Objtext46"
        MLOBJ01.Fields(117).Type = adWChar
        MLOBJ01.Fields(117).Len = 50
        MLOBJ01.Fields(118).Name = "Objtext47"
        MLOBJ01.Fields(118).Type = adWChar
        MLOBJ01.Fields(118).Len = 50
        MLOBJ01.Fields(119).Name = "Objtext48"
        MLOBJ01.Fields(119).Type = adWChar
        MLOBJ01.Fields(119).Len = 50
        MLOBJ01.Fields(120).Name = "Objtext49"
        MLOBJ01.Fields(120).Type = adWChar
        MLOBJ01.Fields(120).Len = 50
        MLOBJ01.Fields(121).Name = "Objtext50"
        MLOBJ01.Fields(121).Type = adWChar
        MLOBJ01.Fields(121).Len = 50

        ' Nr is the only indexed column. No object column is indexed in this definition, including
        ' Objname and ObjSerialNo.
        MLOBJ01.Indexes(0).Name = "PrimaryKey"
        MLOBJ01.Indexes(0).Fields(0).Name = "Nr"
        MLOBJ01.Indexes(0).PrimaryKey = True

        MLOBJ01.SetDefault = True
    End Sub
    ''' <summary>
    ''' Holds an access value per UserPModNr for each UserPNr. None of the three numeric columns
    ''' auto-increments, so every value comes from the caller.
    ''' </summary>
    Private Sub CompanyObject_MLB003()
        On Error Resume Next

        ReDim MLB003.Fields(2)
        ReDim MLB003.Indexes(1)
        ReDim MLB003.Indexes(0).Fields(1)
        ReDim MLB003.Indexes(1).Fields(0)

        MLB003.Name = "MLB003"

        MLB003.Fields(0).Name = "UserPAccess"
        MLB003.Fields(0).Type = adSmallInt
        MLB003.Fields(1).Name = "UserPModNr"
        MLB003.Fields(1).Type = adSmallInt
        MLB003.Fields(2).Name = "UserPNr"
        ' UserPNr is a full integer, the same type as UserNr in MLB002, while the other two
        ' columns are small integers.
        MLB003.Fields(2).Type = adInteger

        ' The primary key is the UserPModNr and UserPNr pair, so each UserPNr has at most one row
        ' per UserPModNr. UserPNrKey indexes UserPNr alone.
        MLB003.Indexes(0).Name = "PrimaryKey"
        MLB003.Indexes(0).Fields(0).Name = "UserPModNr"
        MLB003.Indexes(0).Fields(1).Name = "UserPNr"
        MLB003.Indexes(0).PrimaryKey = True
        MLB003.Indexes(1).Name = "UserPNrKey"
        MLB003.Indexes(1).Fields(0).Name = "UserPNr"

        MLB003.SetDefault = False


    End Sub
    ''' <summary>
    ''' Eleven columns keyed by the auto-increment UserNr. They include a 20-wide user name and
    ''' default values such as accounts, comment texts, location, branch and salesman numbers.
    ''' </summary>
    Private Sub CompanyObject_MLB002()
        On Error Resume Next

        ReDim MLB002.Fields(10)
        ReDim MLB002.Indexes(1)
        ReDim MLB002.Indexes(0).Fields(0)
        ReDim MLB002.Indexes(1).Fields(0)

        MLB002.Name = "MLB002"

        MLB002.Fields(0).Name = "DefComment1"
        MLB002.Fields(0).Type = adWChar
        MLB002.Fields(0).Len = 50
        MLB002.Fields(1).Name = "DefIncAccount"
        MLB002.Fields(1).Type = adWChar
        MLB002.Fields(1).Len = 10
        MLB002.Fields(2).Name = "DefItemDesc"
        ' DefItemDesc is a Boolean, while the other Def columns around it are text or integer.
        MLB002.Fields(2).Type = adBoolean
        MLB002.Fields(3).Name = "DefLocation"
        MLB002.Fields(3).Type = adInteger
        MLB002.Fields(4).Name = "DefStocksAcct"
        MLB002.Fields(4).Type = adWChar
        MLB002.Fields(4).Len = 10
        MLB002.Fields(5).Name = "DefStocksComm1"
        MLB002.Fields(5).Type = adWChar
        MLB002.Fields(5).Len = 50
        MLB002.Fields(6).Name = "StandardBranch"
        MLB002.Fields(6).Type = adInteger
        MLB002.Fields(7).Name = "StandardSalesman"
        MLB002.Fields(7).Type = adInteger
        MLB002.Fields(8).Name = "UserName"
        MLB002.Fields(8).Type = adWChar
        MLB002.Fields(8).Len = 20
        MLB002.Fields(9).Name = "UserNr"
        MLB002.Fields(9).Type = adInteger
        ' UserNr auto-increments and is the primary key through UserNrKey. UserNameKey indexes the
        ' name but is not marked primary.
        MLB002.Fields(9).AuotoInc = True
        MLB002.Fields(10).Name = "UserPaswr"
        MLB002.Fields(10).Type = adWChar
        MLB002.Fields(10).Len = 10

        MLB002.Indexes(0).Name = "UserNrKey"
        MLB002.Indexes(0).Fields(0).Name = "UserNr"
        MLB002.Indexes(0).PrimaryKey = True
        MLB002.Indexes(1).Name = "UserNameKey"
        MLB002.Indexes(1).Fields(0).Name = "UserName"

        MLB002.SetDefault = True


    End Sub
    ''' <summary>
    ''' Defines a 44-column company record: four 30-wide address lines, ten 30-wide comment fields,
    ''' phone-type texts, account texts, a number of Boolean flags, and tolerance values in
    ''' CpyTolAmount and CpyTolDays.
    ''' </summary>
    Private Sub CompanyObject_MLB001()
        On Error Resume Next

        ' 44 columns (0 to 43), with Cpynum as the only auto-increment column.
        ReDim MLB001.Fields(43)
        ' ReDim with an upper bound of -1 makes an empty array, so MLB001 is defined with no
        ' indexes and no primary key.
        ReDim MLB001.Indexes(-1)

        MLB001.Name = "MLB001"

        MLB001.Fields(0).Name = "Cpyaddr1"
        MLB001.Fields(0).Type = adWChar
        MLB001.Fields(0).Len = 30
        MLB001.Fields(1).Name = "Cpyaddr2"
        MLB001.Fields(1).Type = adWChar
        MLB001.Fields(1).Len = 30
        MLB001.Fields(2).Name = "Cpyaddr3"
        MLB001.Fields(2).Type = adWChar
        MLB001.Fields(2).Len = 30
        MLB001.Fields(3).Name = "Cpyaddr4"
        MLB001.Fields(3).Type = adWChar
        MLB001.Fields(3).Len = 30
        MLB001.Fields(4).Name = "CpyAdvAccount"
        MLB001.Fields(4).Type = adWChar
        MLB001.Fields(4).Len = 10
        MLB001.Fields(5).Name = "CpyBCNr"
        MLB001.Fields(5).Type = adInteger
        MLB001.Fields(6).Name = "CpyBESR"
        MLB001.Fields(6).Type = adBoolean
        MLB001.Fields(7).Name = "Cpycellu"
        MLB001.Fields(7).Type = adWChar
        MLB001.Fields(7).Len = 20
        MLB001.Fields(8).Name = "Cpycomm1"
        MLB001.Fields(8).Type = adWChar
        MLB001.Fields(8).Len = 30
        MLB001.Fields(9).Name = "Cpycomm10"
        MLB001.Fields(9).Type = adWChar
        MLB001.Fields(9).Len = 30
        MLB001.Fields(10).Name = "Cpycomm2"
        MLB001.Fields(10).Type = adWChar
        MLB001.Fields(10).Len = 30
        MLB001.Fields(11).Name = "Cpycomm3"
        MLB001.Fields(11).Type = adWChar
        MLB001.Fields(11).Len = 30
        MLB001.Fields(12).Name = "Cpycomm4"
        MLB001.Fields(12).Type = adWChar
        MLB001.Fields(12).Len = 30
        MLB001.Fields(13).Name = "Cpycomm5"
        MLB001.Fields(13).Type = adWChar
        MLB001.Fields(13).Len = 30
        MLB001.Fields(14).Name = "Cpycomm6"
        MLB001.Fields(14).Type = adWChar
        MLB001.Fields(14).Len = 30
        MLB001.Fields(15).Name = "Cpycomm7"
        MLB001.Fields(15).Type = adWChar
        MLB001.Fields(15).Len = 30
        MLB001.Fields(16).Name = "Cpycomm8"
        MLB001.Fields(16).Type = adWChar
        MLB001.Fields(16).Len = 30
        MLB001.Fields(17).Name = "Cpycomm9"
        MLB001.Fields(17).Type = adWChar
        MLB001.Fields(17).Len = 30
        ' Cpycount is a three-wide text column, not a number, the same as Adrcount in MLA001.
        MLB001.Fields(18).Name = "Cpycount"
        MLB001.Fields(18).Type = adWChar
        MLB001.Fields(18).Len = 3
        MLB001.Fields(19).Name = "CpyDiscAccount"
        MLB001.Fields(19).Type = adWChar
        MLB001.Fields(19).Len = 10
        MLB001.Fields(20).Name = "CpyDTAid"
        MLB001.Fields(20).Type = adWChar
        MLB001.Fields(20).Len = 5
        MLB001.Fields(21).Name = "CpyEnableDTA"
        MLB001.Fields(21).Type = adBoolean
        MLB001.Fields(22).Name = "CpyEnableESR"
        MLB001.Fields(22).Type = adBoolean
        MLB001.Fields(23).Name = "CpyESRAccount"
        MLB001.Fields(23).Type = adWChar
        MLB001.Fields(23).Len = 10
        MLB001.Fields(24).Name = "CpyESRP"
        MLB001.Fields(24).Type = adBoolean
        MLB001.Fields(25).Name = "Cpyfax"
        MLB001.Fields(25).Type = adWChar
        MLB001.Fields(25).Len = 20
        ' Cpymdb is 250 wide, the widest text column in this definition.
        MLB001.Fields(26).Name = "Cpymdb"
        MLB001.Fields(26).Type = adWChar
        MLB001.Fields(26).Len = 250
        MLB001.Fields(27).Name = "Cpyname"
        MLB001.Fields(27).Type = adWChar
        MLB001.Fields(27).Len = 30
        MLB001.Fields(28).Name = "Cpynum"
        MLB001.Fields(28).Type = adInteger
        MLB001.Fields(28).AuotoInc = True
        MLB001.Fields(29).Name = "Cpypager"
        MLB001.Fields(29).Type = adWChar
        MLB001.Fields(29).Len = 20
        MLB001.Fields(30).Name = "Cpypaswr"
        MLB001.Fields(30).Type = adWChar
        MLB001.Fields(30).Len = 10
        MLB001.Fields(31).Name = "Cpyphone"
        MLB001.Fields(31).Type = adWChar
        MLB001.Fields(31).Len = 20
        MLB001.Fields(32).Name = "Cpyplace"
        MLB001.Fields(32).Type = adWChar
        MLB001.Fields(32).Len = 25
        MLB001.Fields(33).Name = "Cpyshon"
        MLB001.Fields(33).Type = adWChar
        MLB001.Fields(33).Len = 10
        MLB001.Fields(34).Name = "Cpytelex"
        MLB001.Fields(34).Type = adWChar
        MLB001.Fields(34).Len = 20
        MLB001.Fields(35).Name = "CpyTNNr"
        MLB001.Fields(35).Type = adInteger
        MLB001.Fields(36).Name = "CpyTolAmount"
        MLB001.Fields(36).Type = adDouble
        MLB001.Fields(37).Name = "CpyTolDays"
        MLB001.Fields(37).Type = adSmallInt
        MLB001.Fields(38).Name = "CpyTrusteeExprtDone"
        MLB001.Fields(38).Type = adBoolean
        MLB001.Fields(39).Name = "CpyUseExchMLF010"
        MLB001.Fields(39).Type = adBoolean
        MLB001.Fields(40).Name = "CpyVATOnPayment"
        MLB001.Fields(40).Type = adBoolean
        MLB001.Fields(41).Name = "Cpyvesr5digit"
        MLB001.Fields(41).Type = adBoolean
        MLB001.Fields(42).Name = "CpyVESRNr"
        MLB001.Fields(42).Type = adWChar
        MLB001.Fields(42).Len = 11
        MLB001.Fields(43).Name = "Cpyzipc"
        MLB001.Fields(43).Type = adWChar
        MLB001.Fields(43).Len = 6

        MLB001.SetDefault = True


    End Sub
    ''' <summary>
    ''' Four integer columns: Adrgroup, Adrnum and Objnum, plus the auto-increment Nr.
    ''' </summary>
    Private Sub CompanyObject_MLA007()
        On Error Resume Next

        ReDim MLA007.Fields(3)
        ' An upper bound of -1 gives an empty Indexes array. MLA007 therefore gets no primary key,
        ' not even on the auto-increment Nr.
        ReDim MLA007.Indexes(-1)

        MLA007.Name = "MLA007"

        ' With no indexes, nothing in this definition makes a lookup by Adrgroup, Adrnum or Objnum
        ' use an index.
        MLA007.Fields(0).Name = "Adrgroup"
        MLA007.Fields(0).Type = adInteger
        MLA007.Fields(1).Name = "Adrnum"
        MLA007.Fields(1).Type = adInteger
        MLA007.Fields(2).Name = "Nr"
        MLA007.Fields(2).Type = adInteger
        MLA007.Fields(2).AuotoInc = True
        MLA007.Fields(3).Name = "Objnum"
        MLA007.Fields(3).Type = adInteger

        MLA007.SetDefault = False
    End Sub
    ''' <summary>
    ''' Six columns: an integer pair that forms the key, plus the four audit columns at width 10.
    ''' Neither column auto-increments, so both key values come from the caller.
    ''' </summary>
    Private Sub CompanyObject_MLA006()
        On Error Resume Next

        ReDim MLA006.Fields(5)
        ReDim MLA006.Indexes(2)
        ReDim MLA006.Indexes(0).Fields(1)
        ReDim MLA006.Indexes(1).Fields(0)
        ReDim MLA006.Indexes(2).Fields(0)

        MLA006.Name = "MLA006"

        ' ADiseaseName is an integer column. Otherwise the layout repeats MLA005, with ADisease
        ' names in place of Agm names.
        MLA006.Fields(0).Name = "ADiseaseName"
        MLA006.Fields(0).Type = adInteger
        MLA006.Fields(1).Name = "ADiseaseNum"
        MLA006.Fields(1).Type = adInteger
        MLA006.Fields(2).Name = "Date Entered"
        MLA006.Fields(2).Type = adDate
        MLA006.Fields(3).Name = "Date Updated"
        MLA006.Fields(3).Type = adDate
        MLA006.Fields(4).Name = "Entered By"
        MLA006.Fields(4).Type = adWChar
        MLA006.Fields(4).Len = 10
        MLA006.Fields(5).Name = "Updated By"
        MLA006.Fields(5).Type = adWChar
        MLA006.Fields(5).Len = 10

        MLA006.Indexes(0).Name = "PrimaryKey"
        MLA006.Indexes(0).Fields(0).Name = "ADiseaseNum"
        MLA006.Indexes(0).Fields(1).Name = "ADiseaseName"
        MLA006.Indexes(0).PrimaryKey = True
        MLA006.Indexes(1).Name = "ADiseaseNameKey"
        MLA006.Indexes(1).Fields(0).Name = "ADiseaseName"
        MLA006.Indexes(2).Name = "ADiseaseNumKey"
        MLA006.Indexes(2).Fields(0).Name = "ADiseaseNum"

        MLA006.SetDefault = False
    End Sub
    ''' <summary>
    ''' Agmnum and Agmname together form the key. One Agmnum may appear with several Agmname values,
    ''' but each pair may appear only once.
    ''' </summary>
    Private Sub CompanyObject_MLA005()
        On Error Resume Next

        ReDim MLA005.Fields(5)
        ReDim MLA005.Indexes(2)
        ReDim MLA005.Indexes(0).Fields(1)
        ReDim MLA005.Indexes(1).Fields(0)
        ReDim MLA005.Indexes(2).Fields(0)

        MLA005.Name = "MLA005"

        MLA005.Fields(0).Name = "Agmname"
        ' Agmname is an integer column, as it is in MLA004.
        MLA005.Fields(0).Type = adInteger
        MLA005.Fields(1).Name = "Agmnum"
        MLA005.Fields(1).Type = adInteger
        MLA005.Fields(2).Name = "Date Entered"
        MLA005.Fields(2).Type = adDate
        MLA005.Fields(3).Name = "Date Updated"
        MLA005.Fields(3).Type = adDate
        MLA005.Fields(4).Name = "Entered By"
        MLA005.Fields(4).Type = adWChar
        MLA005.Fields(4).Len = 10
        MLA005.Fields(5).Name = "Updated By"
        MLA005.Fields(5).Type = adWChar
        MLA005.Fields(5).Len = 10

        MLA005.Indexes(0).Name = "PrimaryKey"
        ' The key order is Agmnum then Agmname, while the field list puts Agmname first. Key
        ' column order comes from the index Fields, not from the table's field order.
        MLA005.Indexes(0).Fields(0).Name = "Agmnum"
        MLA005.Indexes(0).Fields(1).Name = "Agmname"
        MLA005.Indexes(0).PrimaryKey = True
        ' The names Agmnamekey and Agmnumkey here differ from AgmnameKey and AgmnumKey in MLA004
        ' only in letter case.
        MLA005.Indexes(1).Name = "Agmnamekey"
        MLA005.Indexes(1).Fields(0).Name = "Agmname"
        MLA005.Indexes(2).Name = "Agmnumkey"
        MLA005.Indexes(2).Fields(0).Name = "Agmnum"

        MLA005.SetDefault = False
    End Sub
    ''' <summary>
    ''' Stores default values by module, table and field. There is one column per kind of value:
    ''' "Boolean Value", "Numeric Value" as a double, and "Text Value" up to 250 characters. Length,
    ''' Type, Required and Valid describe each entry.
    ''' </summary>
    Private Sub CompanyObject_Defaults()
        On Error Resume Next

        ReDim Defaults.Fields(10)
        ReDim Defaults.Indexes(1)
        ReDim Defaults.Indexes(0).Fields(0)
        ' Fields(2) sizes ModuleTableKey for its three columns.
        ReDim Defaults.Indexes(1).Fields(2)

        Defaults.Name = "Defaults"

        Defaults.Fields(0).Name = "Boolean Value"
        Defaults.Fields(0).Type = adBoolean
        Defaults.Fields(1).Name = "Field"
        Defaults.Fields(1).Type = adWChar
        Defaults.Fields(1).Len = 100
        Defaults.Fields(2).Name = "Length"
        Defaults.Fields(2).Type = adSmallInt
        Defaults.Fields(3).Name = "Module"
        Defaults.Fields(3).Type = adSmallInt
        Defaults.Fields(4).Name = "Nr"
        Defaults.Fields(4).Type = adInteger
        Defaults.Fields(4).AuotoInc = True
        ' "Numeric Value" is a double, so it can hold fractions. Length and Type are small
        ' integers.
        Defaults.Fields(5).Name = "Numeric Value"
        Defaults.Fields(5).Type = adDouble
        Defaults.Fields(6).Name = "Required"
        Defaults.Fields(6).Type = adBoolean
        ' Table is an SQL reserved word, and "Text Value", "Numeric Value" and "Boolean Value"
        ' contain spaces, so queries must quote these names.
        Defaults.Fields(7).Name = "Table"
        Defaults.Fields(7).Type = adWChar
        Defaults.Fields(7).Len = 100
        Defaults.Fields(8).Name = "Text Value"
        Defaults.Fields(8).Type = adWChar
        Defaults.Fields(8).Len = 250
        Defaults.Fields(9).Name = "Type"
        Defaults.Fields(9).Type = adSmallInt
        Defaults.Fields(10).Name = "Valid"
        Defaults.Fields(10).Type = adBoolean

        Defaults.Indexes(0).Name = "PrimaryKey"
        Defaults.Indexes(0).Fields(0).Name = "Nr"
        Defaults.Indexes(0).PrimaryKey = True
        ' Module, Table and Field together index one default setting. This index is not marked
        ' primary; the primary key stays with Nr.
        Defaults.Indexes(1).Name = "ModuleTableKey"
        Defaults.Indexes(1).Fields(0).Name = "Module"
        Defaults.Indexes(1).Fields(1).Name = "Table"
        Defaults.Indexes(1).Fields(2).Name = "Field"

        Defaults.SetDefault = True

    End Sub
    ''' <summary>
    ''' Five text columns for one import detail: Detnum, a 50-wide ImportFrom and ImportTo, and a
    ''' position and length kept as text.
    ''' </summary>
    Private Sub CompanyObject_DetailImpDef()
        On Error Resume Next

        ReDim DetailImpDef.Fields(4)
        ReDim DetailImpDef.Indexes(0)
        ReDim DetailImpDef.Indexes(0).Fields(0)

        DetailImpDef.Name = "DetailImpDef"

        ' Detnum is a 10-wide text column, not a number, so detail numbers sort and compare as
        ' strings.
        DetailImpDef.Fields(0).Name = "Detnum"
        DetailImpDef.Fields(0).Type = adWChar
        DetailImpDef.Fields(0).Len = 10
        DetailImpDef.Fields(1).Name = "ImportFrom"
        DetailImpDef.Fields(1).Type = adWChar
        DetailImpDef.Fields(1).Len = 50
        DetailImpDef.Fields(2).Name = "ImportTo"
        DetailImpDef.Fields(2).Type = adWChar
        DetailImpDef.Fields(2).Len = 50
        ' Length and StartingPos are stored as text, 5 and 7 wide, not as numbers. Any arithmetic
        ' on them needs a conversion first.
        DetailImpDef.Fields(3).Name = "Length"
        DetailImpDef.Fields(3).Type = adWChar
        DetailImpDef.Fields(3).Len = 5
        DetailImpDef.Fields(4).Name = "StartingPos"
        DetailImpDef.Fields(4).Type = adWChar
        DetailImpDef.Fields(4).Len = 7

        ' This is the only index, and it is not marked primary. DetailImpDef has no primary key,
        ' and this definition does not stop Detnum values from repeating.
        DetailImpDef.Indexes(0).Name = "DetnumKey"
        DetailImpDef.Indexes(0).Fields(0).Name = "Detnum"

        DetailImpDef.SetDefault = False

    End Sub
    ''' <summary>
    ''' Seven columns for an import header: Delimit and Heading flags, two-wide FileType and Module
    ''' texts, a 30-wide HeaderName and a 10-wide TableName, with the auto-increment HeaderNr.
    ''' </summary>
    Private Sub CompanyObject_HeaderImpdef()
        On Error Resume Next

        ReDim HeaderImpDef.Fields(6)
        ReDim HeaderImpDef.Indexes(2)
        ReDim HeaderImpDef.Indexes(0).Fields(0)
        ReDim HeaderImpDef.Indexes(1).Fields(0)
        ReDim HeaderImpDef.Indexes(2).Fields(0)

        HeaderImpDef.Name = "HeaderImpDef"

        HeaderImpDef.Fields(0).Name = "Delimit"
        HeaderImpDef.Fields(0).Type = adBoolean
        HeaderImpDef.Fields(1).Name = "FileType"
        HeaderImpDef.Fields(1).Type = adWChar
        HeaderImpDef.Fields(1).Len = 2
        HeaderImpDef.Fields(2).Name = "HeaderName"
        HeaderImpDef.Fields(2).Type = adWChar
        HeaderImpDef.Fields(2).Len = 30
        HeaderImpDef.Fields(3).Name = "HeaderNr"
        HeaderImpDef.Fields(3).Type = adInteger
        HeaderImpDef.Fields(3).AuotoInc = True
        HeaderImpDef.Fields(4).Name = "Heading"
        HeaderImpDef.Fields(4).Type = adBoolean
        ' Module is a two-wide text column here. Reports stores Module as an integer, and Defaults
        ' and Report Names store it as a small integer, so comparing Module across these tables
        ' needs a conversion.
        HeaderImpDef.Fields(5).Name = "Module"
        HeaderImpDef.Fields(5).Type = adWChar
        HeaderImpDef.Fields(5).Len = 2
        HeaderImpDef.Fields(6).Name = "TableName"
        HeaderImpDef.Fields(6).Type = adWChar
        HeaderImpDef.Fields(6).Len = 10

        HeaderImpDef.Indexes(0).Name = "HeaderNrKey"
        HeaderImpDef.Indexes(0).Fields(0).Name = "HeaderNr"
        ' The auto-increment HeaderNr is the primary key; NameKey and ModuleKey are plain indexes.
        HeaderImpDef.Indexes(0).PrimaryKey = True
        HeaderImpDef.Indexes(1).Name = "NameKey"
        HeaderImpDef.Indexes(1).Fields(0).Name = "HeaderName"
        HeaderImpDef.Indexes(2).Name = "ModuleKey"
        HeaderImpDef.Indexes(2).Fields(0).Name = "Module"

        HeaderImpDef.SetDefault = True

    End Sub
    ''' <summary>
    ''' Defines saved filter definitions. Its audit columns, two-wide code and 50-wide name match
    ''' SortDef, and it adds long-text columns for fields, operators, parameters and table.
    ''' </summary>
    Private Sub CompanyObject_FilterDef()
        On Error Resume Next

        ' 12 columns and four one-column indexes. FLTNum, the auto-increment column, is the
        ' primary key.
        ReDim FilterDef.Fields(11)
        ReDim FilterDef.Indexes(3)
        ReDim FilterDef.Indexes(0).Fields(0)
        ReDim FilterDef.Indexes(1).Fields(0)
        ReDim FilterDef.Indexes(2).Fields(0)
        ReDim FilterDef.Indexes(3).Fields(0)

        FilterDef.Name = "FilterDef"

        FilterDef.Fields(0).Name = "Date Entered"
        FilterDef.Fields(0).Type = adDate
        FilterDef.Fields(1).Name = "Date Updated"
        FilterDef.Fields(1).Type = adDate
        FilterDef.Fields(2).Name = "Entered By"
        FilterDef.Fields(2).Type = adWChar
        FilterDef.Fields(2).Len = 10
        FilterDef.Fields(3).Name = "FLTCode"
        FilterDef.Fields(3).Type = adWChar
        FilterDef.Fields(3).Len = 2
        FilterDef.Fields(4).Name = "FLTFields"
        FilterDef.Fields(4).Type = adLongVarWChar
        FilterDef.Fields(5).Name = "FLTName"
        FilterDef.Fields(5).Type = adWChar
        FilterDef.Fields(5).Len = 50
        FilterDef.Fields(6).Name = "FLTNum"
        FilterDef.Fields(6).Type = adInteger
        FilterDef.Fields(6).AuotoInc = True
        FilterDef.Fields(7).Name = "FLTOperators"
        FilterDef.Fields(7).Type = adLongVarWChar
        FilterDef.Fields(8).Name = "FLTParameters"
        FilterDef.Fields(8).Type = adLongVarWChar
        ' FLTSortNum is a plain integer with its own index. Nothing in this definition ties it to
        ' SRTNum in SortDef.
        FilterDef.Fields(9).Name = "FLTSortNum"
        FilterDef.Fields(9).Type = adInteger
        FilterDef.Fields(10).Name = "FLTTable"
        FilterDef.Fields(10).Type = adLongVarWChar
        FilterDef.Fields(11).Name = "Updated By"
        FilterDef.Fields(11).Type = adWChar
        FilterDef.Fields(11).Len = 10

        FilterDef.Indexes(0).Name = "FLTNumKey"
        FilterDef.Indexes(0).Fields(0).Name = "FLTNum"
        FilterDef.Indexes(0).PrimaryKey = True
        FilterDef.Indexes(1).Name = "FLTCodeKey"
        FilterDef.Indexes(1).Fields(0).Name = "FLTCode"
        FilterDef.Indexes(2).Name = "FLTNameKey"
        FilterDef.Indexes(2).Fields(0).Name = "FLTName"
        ' This index has the same name as the FLTSortNum column it covers.
        FilterDef.Indexes(3).Name = "FLTSortNum"
        FilterDef.Indexes(3).Fields(0).Name = "FLTSortNum"

        FilterDef.SetDefault = False

    End Sub
    ''' <summary>
    ''' Each row holds four 50-wide labels, a 50-wide Variable name and an integer Module, numbered
    ''' by Nr.
    ''' </summary>
    Private Sub CompanyObject_Reports()
        On Error Resume Next

        ' Seven columns. Nr is the auto-increment primary key, and VariableKey indexes Variable.
        ReDim Reports.Fields(6)
        ReDim Reports.Indexes(1)
        ReDim Reports.Indexes(0).Fields(0)
        ReDim Reports.Indexes(1).Fields(0)

        Reports.Name = "Reports"

        ' The column names "Label 0" to "Label 3" contain spaces and must be quoted in SQL.
        Reports.Fields(0).Name = "Label 0"
        Reports.Fields(0).Type = adWChar
        Reports.Fields(0).Len = 50
        Reports.Fields(1).Name = "Label 1"
        Reports.Fields(1).Type = adWChar
        Reports.Fields(1).Len = 50
        Reports.Fields(2).Name = "Label 2"
        Reports.Fields(2).Type = adWChar
        Reports.Fields(2).Len = 50
        Reports.Fields(3).Name = "Label 3"
        Reports.Fields(3).Type = adWChar
        Reports.Fields(3).Len = 50
        Reports.Fields(4).Name = "Module"
        Reports.Fields(4).Type = adInteger
        Reports.Fields(5).Name = "Nr"
        Reports.Fields(5).Type = adInteger
        Reports.Fields(5).AuotoInc = True
        Reports.Fields(6).Name = "Variable"
        Reports.Fields(6).Type = adWChar
        Reports.Fields(6).Len = 50

        Reports.Indexes(0).Name = "PrimaryKey"
        Reports.Indexes(0).Fields(0).Name = "Nr"
        Reports.Indexes(0).PrimaryKey = True
        Reports.Indexes(1).Name = "VariableKey"
        Reports.Indexes(1).Fields(0).Name = "Variable"

        Reports.SetDefault = False

    End Sub
    ''' <summary>
    ''' Two columns: a one-character Code as the primary key and a 30-wide Language name. Code is
    ''' not auto-increment, so each code is supplied by the caller.
    ''' </summary>
    Private Sub CompanyObject_LanguageCodes()
        On Error Resume Next

        ReDim LanguageCodes.Fields(1)
        ReDim LanguageCodes.Indexes(0)
        ReDim LanguageCodes.Indexes(0).Fields(0)

        LanguageCodes.Name = "Language Codes"

        LanguageCodes.Fields(0).Name = "Code"
        LanguageCodes.Fields(0).Type = adWChar
        ' One character wide, the same width as Adrlang in MLA001 and as Acolang1 and Acolang2 in
        ' MLA002.
        LanguageCodes.Fields(0).Len = 1
        LanguageCodes.Fields(1).Name = "Language"
        LanguageCodes.Fields(1).Type = adWChar
        LanguageCodes.Fields(1).Len = 30

        LanguageCodes.Indexes(0).Name = "PrimaryKey"
        LanguageCodes.Indexes(0).Fields(0).Name = "Code"
        LanguageCodes.Indexes(0).PrimaryKey = True

        LanguageCodes.SetDefault = False

    End Sub
    ''' <summary>
    ''' Same column names and key as MLA005, with 255-wide user columns. No column auto-increments,
    ''' so Agmnum and Agmname both come from the caller.
    ''' </summary>
    Private Sub CompanyObject_MLA004()
        On Error Resume Next

        ReDim MLA004.Fields(5)
        ReDim MLA004.Indexes(2)
        ReDim MLA004.Indexes(0).Fields(1)
        ReDim MLA004.Indexes(1).Fields(0)
        ReDim MLA004.Indexes(2).Fields(0)

        MLA004.Name = "MLA004"

        MLA004.Fields(0).Name = "Agmname"
        MLA004.Fields(0).Type = adInteger
        MLA004.Fields(1).Name = "Agmnum"
        MLA004.Fields(1).Type = adInteger
        MLA004.Fields(2).Name = "Date Entered"
        MLA004.Fields(2).Type = adDate
        MLA004.Fields(3).Name = "Date Updated"
        MLA004.Fields(3).Type = adDate
        MLA004.Fields(4).Name = "Entered By"
        MLA004.Fields(4).Type = adWChar
        ' Entered By and Updated By are 255 wide here, against 10 in MLA003, MLA005 and MLA006.
        MLA004.Fields(4).Len = 255
        MLA004.Fields(5).Name = "Updated By"
        MLA004.Fields(5).Type = adWChar
        MLA004.Fields(5).Len = 255

        MLA004.Indexes(0).Name = "PrimaryKey"
        MLA004.Indexes(0).Fields(0).Name = "Agmnum"
        MLA004.Indexes(0).Fields(1).Name = "Agmname"
        MLA004.Indexes(0).PrimaryKey = True
        MLA004.Indexes(1).Name = "AgmnameKey"
        MLA004.Indexes(1).Fields(0).Name = "Agmname"
        MLA004.Indexes(2).Name = "AgmnumKey"
        MLA004.Indexes(2).Fields(0).Name = "Agmnum"

        MLA004.SetDefault = False

    End Sub
    ''' <summary>
    ''' Here the number auto-increments and forms the key on its own, unlike MLA004 to MLA006.
    ''' AgrnameKey is not marked primary.
    ''' </summary>
    Private Sub CompanyObject_MLA003()
        On Error Resume Next

        ReDim MLA003.Fields(5)
        ReDim MLA003.Indexes(1)
        ReDim MLA003.Indexes(0).Fields(0)
        ReDim MLA003.Indexes(1).Fields(0)

        MLA003.Name = "MLA003"

        MLA003.Fields(0).Name = "Agrname"
        MLA003.Fields(0).Type = adWChar
        MLA003.Fields(0).Len = 30
        MLA003.Fields(1).Name = "Agrnum"
        MLA003.Fields(1).Type = adInteger
        ' Agrnum is the auto-increment primary key, and Agrname, 30 wide, has its own index.
        MLA003.Fields(1).AuotoInc = True
        MLA003.Fields(2).Name = "Date Entered"
        MLA003.Fields(2).Type = adDate
        MLA003.Fields(3).Name = "Date Updated"
        MLA003.Fields(3).Type = adDate
        MLA003.Fields(4).Name = "Entered By"
        MLA003.Fields(4).Type = adWChar
        MLA003.Fields(4).Len = 10
        MLA003.Fields(5).Name = "Updated By"
        MLA003.Fields(5).Type = adWChar
        MLA003.Fields(5).Len = 10

        MLA003.Indexes(0).Name = "PrimaryKey"
        MLA003.Indexes(0).Fields(0).Name = "Agrnum"
        MLA003.Indexes(0).PrimaryKey = True
        MLA003.Indexes(1).Name = "AgrnameKey"
        MLA003.Indexes(1).Fields(0).Name = "Agrname"

        MLA003.SetDefault = False

    End Sub
    ''' <summary>
    ''' Defines a 70-column record with ten checks (indexes 1 to 10), ten 30-wide comments (11 to
    ''' 20), sixteen dates (21 to 36) and eight number fields (50 to 57). The rest are names,
    ''' one-character language codes, contact texts and the audit columns. It is keyed by Aconum
    ''' together with Acokey.
    ''' </summary>
    Private Sub CompanyObject_MLA002()
        On Error Resume Next

        ' The bound of 69 gives 70 columns. Indexes(4) gives five indexes, and of those, 0 and 4
        ' have two columns each.
        ReDim MLA002.Fields(69)
        ReDim MLA002.Indexes(4)
        ReDim MLA002.Indexes(0).Fields(1)
        ReDim MLA002.Indexes(1).Fields(0)
        ReDim MLA002.Indexes(2).Fields(0)
        ReDim MLA002.Indexes(3).Fields(0)
        ReDim MLA002.Indexes(4).Fields(1)

        MLA002.Name = "MLA002"

        MLA002.Fields(0).Name = "Acocellu"
        MLA002.Fields(0).Type = adWChar
        MLA002.Fields(0).Len = 20
        MLA002.Fields(1).Name = "Acocheck1"
        MLA002.Fields(1).Type = adBoolean
        MLA002.Fields(2).Name = "Acocheck10"
        MLA002.Fields(2).Type = adBoolean
        MLA002.Fields(3).Name = "Acocheck2"
        MLA002.Fields(3).Type = adBoolean
        MLA002.Fields(4).Name = "Acocheck3"
        MLA002.Fields(4).Type = adBoolean
        MLA002.Fields(5).Name = "Acocheck4"
        MLA002.Fields(5).Type = adBoolean
        MLA002.Fields(6).Name = "Acocheck5"
        MLA002.Fields(6).Type = adBoolean
        MLA002.Fields(7).Name = "Acocheck6"
        MLA002.Fields(7).Type = adBoolean
        MLA002.Fields(8).Name = "Acocheck7"
        MLA002.Fields(8).Type = adBoolean
        MLA002.Fields(9).Name = "Acocheck8"
        MLA002.Fields(9).Type = adBoolean
        MLA002.Fields(10).Name = "Acocheck9"
        MLA002.Fields(10).Type = adBoolean
        MLA002.Fields(11).Name = "Acocomm1"
        MLA002.Fields(11).Type = adWChar
        MLA002.Fields(11).Len = 30
        MLA002.Fields(12).Name = "Acocomm10"
        MLA002.Fields(12).Type = adWChar
        MLA002.Fields(12).Len = 30
        MLA002.Fields(13).Name = "Acocomm2"
        MLA002.Fields(13).Type = adWChar
        MLA002.Fields(13).Len = 30
        MLA002.Fields(14).Name = "Acocomm3"
        MLA002.Fields(14).Type = adWChar
        MLA002.Fields(14).Len = 30
        MLA002.Fields(15).Name = "Acocomm4"
        MLA002.Fields(15).Type = adWChar
        MLA002.Fields(15).Len = 30
        MLA002.Fields(16).Name = "Acocomm5"
        MLA002.Fields(16).Type = adWChar
        MLA002.Fields(16).Len = 30
        MLA002.Fields(17).Name = "Acocomm6"
        MLA002.Fields(17).Type = adWChar
        MLA002.Fields(17).Len = 30
        MLA002.Fields(18).Name = "Acocomm7"
        MLA002.Fields(18).Type = adWChar
        MLA002.Fields(18).Len = 30
        MLA002.Fields(19).Name = "Acocomm8"
        MLA002.Fields(19).Type = adWChar
        MLA002.Fields(19).Len = 30
        MLA002.Fields(20).Name = "Acocomm9"
        MLA002.Fields(20).Type = adWChar
        MLA002.Fields(20).Len = 30
        MLA002.Fields(21).Name = "Acodate1"
        MLA002.Fields(21).Type = adDate
        MLA002.Fields(22).Name = "Acodate10"
        MLA002.Fields(22).Type = adDate
        MLA002.Fields(23).Name = "Acodate11"
        MLA002.Fields(23).Type = adDate
        MLA002.Fields(24).Name = "Acodate12"
        MLA002.Fields(24).Type = adDate
        MLA002.Fields(25).Name = "Acodate13"
        MLA002.Fields(25).Type = adDate
        MLA002.Fields(26).Name = "Acodate14"
        MLA002.Fields(26).Type = adDate
        MLA002.Fields(27).Name = "Acodate15"
        MLA002.Fields(27).Type = adDate
        MLA002.Fields(28).Name = "Acodate16"
        MLA002.Fields(28).Type = adDate
        MLA002.Fields(29).Name = "Acodate2"
        MLA002.Fields(29).Type = adDate
        MLA002.Fields(30).Name = "Acodate3"
        MLA002.Fields(30).Type = adDate
        MLA002.Fields(31).Name = "Acodate4"
        MLA002.Fields(31).Type = adDate
        MLA002.Fields(32).Name = "Acodate5"
        MLA002.Fields(32).Type = adDate
        MLA002.Fields(33).Name = "Acodate6"
        MLA002.Fields(33).Type = adDate
        MLA002.Fields(34).Name = "Acodate7"
        MLA002.Fields(34).Type = adDate
        MLA002.Fields(35).Name = "Acodate8"
        MLA002.Fields(35).Type = adDate
        MLA002.Fields(36).Name = "Acodate9"
        MLA002.Fields(36).Type = adDate
        MLA002.Fields(37).Name = "Acoemail"
        MLA002.Fields(37).Type = adWChar
        MLA002.Fields(37).Len = 100
        MLA002.Fields(38).Name = "Acofax"
        MLA002.Fields(38).Type = adWChar
        MLA002.Fields(38).Len = 20
        MLA002.Fields(39).Name = "Acofirstn"
        MLA002.Fields(39).Type = adWChar
        MLA002.Fields(39).Len = 30
        MLA002.Fields(40).Name = "Acographics"
        MLA002.Fields(40).Type = adLongVarWChar
        ' Acokey is the only auto-increment column here. It sits at index 41 of the text-ordered
        ' list rather than at the start.
        MLA002.Fields(41).Name = "Acokey"
        MLA002.Fields(41).Type = adInteger
        MLA002.Fields(41).AuotoInc = True
        MLA002.Fields(42).Name = "Acolang1"
        MLA002.Fields(42).Type = adWChar
        MLA002.Fields(42).Len = 1
        MLA002.Fields(43).Name = "Acolang2"
        MLA002.Fields(43).Type = adWChar
        MLA002.Fields(43).Len = 1
        MLA002.Fields(44).Name = "Acolastn"
        MLA002.Fields(44).Type = adWChar
        MLA002.Fields(44).Len = 30
        MLA002.Fields(45).Name = "Acolettg"
        MLA002.Fields(45).Type = adWChar
        MLA002.Fields(45).Len = 50
        MLA002.Fields(46).Name = "Acomemo"
        MLA002.Fields(46).Type = adLongVarWChar
        MLA002.Fields(47).Name = "Aconomail"
        MLA002.Fields(47).Type = adBoolean
        MLA002.Fields(48).Name = "Aconum"
        MLA002.Fields(48).Type = adInteger
        MLA002.Fields(49).Name = "Aconum2"
        MLA002.Fields(49).Type = adWChar
        MLA002.Fields(49).Len = 20
        MLA002.Fields(50).Name = "Aconumfield1"
        MLA002.Fields(50).Type = adInteger
        MLA002.Fields(51).Name = "Aconumfield2"
        MLA002.Fields(51).Type = adInteger
        MLA002.Fields(52).Name = "Aconumfield3"
        MLA002.Fields(52).Type = adInteger
        MLA002.Fields(53).Name = "Aconumfield4"
        MLA002.Fields(53).Type = adInteger
        MLA002.Fields(54).Name = "Aconumfield5"
        MLA002.Fields(54).Type = adInteger
        MLA002.Fields(55).Name = "Aconumfield6"
        MLA002.Fields(55).Type = adInteger
        MLA002.Fields(56).Name = "Aconumfield7"
        MLA002.Fields(56).Type = adInteger
        MLA002.Fields(57).Name = "Aconumfield8"
        MLA002.Fields(57).Type = adInteger
        MLA002.Fields(58).Name = "Acopager"
        MLA002.Fields(58).Type = adWChar
        MLA002.Fields(58).Len = 20
        MLA002.Fields(59).Name = "Acophone"
        MLA002.Fields(59).Type = adWChar
        MLA002.Fields(59).Len = 20
        MLA002.Fields(60).Name = "Acoposi"
        MLA002.Fields(60).Type = adWChar
        MLA002.Fields(60).Len = 30
        MLA002.Fields(61).Name = "Acotelex"
        MLA002.Fields(61).Type = adWChar
        MLA002.Fields(61).Len = 20
        MLA002.Fields(62).Name = "Acotitle"
        MLA002.Fields(62).Type = adWChar
        MLA002.Fields(62).Len = 30
        MLA002.Fields(63).Name = "Acowebsite"
        MLA002.Fields(63).Type = adWChar
        MLA002.Fields(63).Len = 100
        MLA002.Fields(64).Name = "Date Entered"
        MLA002.Fields(64).Type = adDate
        MLA002.Fields(65).Name = "Date Updated"
        MLA002.Fields(65).Type = adDate
        MLA002.Fields(66).Name = "Entered By"
        MLA002.Fields(66).Type = adWChar
        MLA002.Fields(66).Len = 10
        ' EntryID is 250 wide, as it is in MLA001, and unlike MLA001 it has no index in this
        ' table.
        MLA002.Fields(67).Name = "EntryID"
        MLA002.Fields(67).Type = adWChar
        MLA002.Fields(67).Len = 250
        MLA002.Fields(68).Name = "KunWer"
        MLA002.Fields(68).Type = adBoolean
        MLA002.Fields(69).Name = "Updated By"
        MLA002.Fields(69).Type = adWChar
        MLA002.Fields(69).Len = 10

        ' The primary key pairs Aconum with the auto-increment Acokey, so the same Aconum can
        ' appear on many rows. AconumKey below indexes Aconum alone.
        MLA002.Indexes(0).Name = "PrimaryKey"
        MLA002.Indexes(0).Fields(0).Name = "Aconum"
        MLA002.Indexes(0).Fields(1).Name = "Acokey"
        MLA002.Indexes(0).PrimaryKey = True
        MLA002.Indexes(1).Name = "AcolastnKey"
        MLA002.Indexes(1).Fields(0).Name = "Acolastn"
        MLA002.Indexes(2).Name = "Aconum2Key"
        MLA002.Indexes(2).Fields(0).Name = "Aconum2"
        MLA002.Indexes(3).Name = "AconumKey"
        MLA002.Indexes(3).Fields(0).Name = "Aconum"
        ' SecondaryKey repeats that pairing with Aconum2 in place of Aconum. It is not marked
        ' primary.
        MLA002.Indexes(4).Name = "SecondaryKey"
        MLA002.Indexes(4).Fields(0).Name = "Aconum2"
        MLA002.Indexes(4).Fields(1).Name = "Acokey"

        MLA002.SetDefault = True

    End Sub
    ''' <summary>
    ''' MLCTF is a Code and Text pair like the comment tables, but its code is 6 wide and its text
    ''' 250 wide, where CreateComments uses 50 and 150.
    ''' </summary>
    Private Sub CompanyObject_MLCTF()
        On Error Resume Next

        ReDim MLCTF.Fields(1)
        ReDim MLCTF.Indexes(0)
        ReDim MLCTF.Indexes(0).Fields(0)

        MLCTF.Name = "MLCTF"

        MLCTF.Fields(0).Name = "Code"
        MLCTF.Fields(0).Type = adWChar
        ' Code is at most 6 wide and forms the whole primary key, so each code can appear only
        ' once.
        MLCTF.Fields(0).Len = 6
        MLCTF.Fields(1).Name = "Text"
        MLCTF.Fields(1).Type = adWChar
        MLCTF.Fields(1).Len = 250

        MLCTF.Indexes(0).Name = "PrimaryKey"
        MLCTF.Indexes(0).Fields(0).Name = "Code"
        MLCTF.Indexes(0).PrimaryKey = True

        MLCTF.SetDefault = False

    End Sub
    ''' <summary>
    ''' Defines an 80-column record with four 30-wide address lines, ten checks (6 to 15), ten
    ''' comments (16 to 25), sixteen dates (27 to 42) and eight number fields (52 to 59). The rest
    ''' are contact texts, language, zip, place and the audit columns. It has seven one-column
    ''' indexes.
    ''' </summary>
    Private Sub CompanyObject_MLA001()
        On Error Resume Next

        ' The bound of 79 gives 80 columns, and the bound of 6 gives seven indexes, each sized
        ' below to one column.
        ReDim MLA001.Fields(79)
        ReDim MLA001.Indexes(6)
        ReDim MLA001.Indexes(0).Fields(0)
        ReDim MLA001.Indexes(1).Fields(0)
        ReDim MLA001.Indexes(2).Fields(0)
        ReDim MLA001.Indexes(3).Fields(0)
        ReDim MLA001.Indexes(4).Fields(0)
        ReDim MLA001.Indexes(5).Fields(0)
        ReDim MLA001.Indexes(6).Fields(0)

        MLA001.Name = "MLA001"

        MLA001.Fields(0).Name = "Adraddr1"
        MLA001.Fields(0).Type = adWChar
        MLA001.Fields(0).Len = 30
        MLA001.Fields(1).Name = "Adraddr2"
        MLA001.Fields(1).Type = adWChar
        MLA001.Fields(1).Len = 30
        MLA001.Fields(2).Name = "Adraddr3"
        MLA001.Fields(2).Type = adWChar
        MLA001.Fields(2).Len = 30
        MLA001.Fields(3).Name = "Adraddr4"
        MLA001.Fields(3).Type = adWChar
        MLA001.Fields(3).Len = 30
        MLA001.Fields(4).Name = "Adrarea"
        MLA001.Fields(4).Type = adWChar
        MLA001.Fields(4).Len = 20
        MLA001.Fields(5).Name = "Adrcellu"
        MLA001.Fields(5).Type = adWChar
        MLA001.Fields(5).Len = 20
        MLA001.Fields(6).Name = "Adrcheck1"
        MLA001.Fields(6).Type = adBoolean
        MLA001.Fields(7).Name = "Adrcheck10"
        MLA001.Fields(7).Type = adBoolean
        MLA001.Fields(8).Name = "Adrcheck2"
        MLA001.Fields(8).Type = adBoolean
        MLA001.Fields(9).Name = "Adrcheck3"
        MLA001.Fields(9).Type = adBoolean
        MLA001.Fields(10).Name = "Adrcheck4"
        MLA001.Fields(10).Type = adBoolean
        MLA001.Fields(11).Name = "Adrcheck5"
        MLA001.Fields(11).Type = adBoolean
        MLA001.Fields(12).Name = "Adrcheck6"
        MLA001.Fields(12).Type = adBoolean
        MLA001.Fields(13).Name = "Adrcheck7"
        MLA001.Fields(13).Type = adBoolean
        MLA001.Fields(14).Name = "Adrcheck8"
        MLA001.Fields(14).Type = adBoolean
        MLA001.Fields(15).Name = "Adrcheck9"
        MLA001.Fields(15).Type = adBoolean
        MLA001.Fields(16).Name = "Adrcomm1"
        MLA001.Fields(16).Type = adWChar
        MLA001.Fields(16).Len = 30
        MLA001.Fields(17).Name = "Adrcomm10"
        MLA001.Fields(17).Type = adWChar
        MLA001.Fields(17).Len = 30
        MLA001.Fields(18).Name = "Adrcomm2"
        MLA001.Fields(18).Type = adWChar
        MLA001.Fields(18).Len = 30
        MLA001.Fields(19).Name = "Adrcomm3"
        MLA001.Fields(19).Type = adWChar
        MLA001.Fields(19).Len = 30
        MLA001.Fields(20).Name = "Adrcomm4"
        MLA001.Fields(20).Type = adWChar
        MLA001.Fields(20).Len = 30
        MLA001.Fields(21).Name = "Adrcomm5"
        MLA001.Fields(21).Type = adWChar
        MLA001.Fields(21).Len = 30
        MLA001.Fields(22).Name = "Adrcomm6"
        MLA001.Fields(22).Type = adWChar
        MLA001.Fields(22).Len = 30
        MLA001.Fields(23).Name = "Adrcomm7"
        MLA001.Fields(23).Type = adWChar
        MLA001.Fields(23).Len = 30
        MLA001.Fields(24).Name = "Adrcomm8"
        MLA001.Fields(24).Type = adWChar
        MLA001.Fields(24).Len = 30
        MLA001.Fields(25).Name = "Adrcomm9"
        MLA001.Fields(25).Type = adWChar
        MLA001.Fields(25).Len = 30
        MLA001.Fields(26).Name = "Adrcount"
        MLA001.Fields(26).Type = adWChar
        MLA001.Fields(26).Len = 3
        MLA001.Fields(27).Name = "Adrdate1"
        ' Because the dates run in text order, Adrdate10 to Adrdate16 come before Adrdate2.
        ' Adrdate9 therefore sits at index 42, not 35.
        MLA001.Fields(27).Type = adDate
        MLA001.Fields(28).Name = "Adrdate10"
        MLA001.Fields(28).Type = adDate
        MLA001.Fields(29).Name = "Adrdate11"
        MLA001.Fields(29).Type = adDate
        MLA001.Fields(30).Name = "Adrdate12"
        MLA001.Fields(30).Type = adDate
        MLA001.Fields(31).Name = "Adrdate13"
        MLA001.Fields(31).Type = adDate
        MLA001.Fields(32).Name = "Adrdate14"
        MLA001.Fields(32).Type = adDate
        MLA001.Fields(33).Name = "Adrdate15"
        MLA001.Fields(33).Type = adDate
        MLA001.Fields(34).Name = "Adrdate16"
        MLA001.Fields(34).Type = adDate
        MLA001.Fields(35).Name = "Adrdate2"
        MLA001.Fields(35).Type = adDate
        MLA001.Fields(36).Name = "Adrdate3"
        MLA001.Fields(36).Type = adDate
        MLA001.Fields(37).Name = "Adrdate4"
        MLA001.Fields(37).Type = adDate
        MLA001.Fields(38).Name = "Adrdate5"
        MLA001.Fields(38).Type = adDate
        MLA001.Fields(39).Name = "Adrdate6"
        MLA001.Fields(39).Type = adDate
        MLA001.Fields(40).Name = "Adrdate7"
        MLA001.Fields(40).Type = adDate
        MLA001.Fields(41).Name = "Adrdate8"
        MLA001.Fields(41).Type = adDate
        MLA001.Fields(42).Name = "Adrdate9"
        MLA001.Fields(42).Type = adDate
        MLA001.Fields(43).Name = "Adremail"
        ' Adremail and Adrwebsite are long text with no length here, while Acoemail and Acowebsite
        ' in MLA002 are 100 wide.
        MLA001.Fields(43).Type = adLongVarWChar
        MLA001.Fields(44).Name = "AdrFax"
        MLA001.Fields(44).Type = adWChar
        MLA001.Fields(44).Len = 20
        MLA001.Fields(45).Name = "Adrgraphics"
        MLA001.Fields(45).Type = adLongVarWChar
        MLA001.Fields(46).Name = "Adrlang"
        MLA001.Fields(46).Type = adWChar
        MLA001.Fields(46).Len = 1
        MLA001.Fields(47).Name = "Adrlettg"
        MLA001.Fields(47).Type = adWChar
        MLA001.Fields(47).Len = 50
        MLA001.Fields(48).Name = "Adrmemo"
        MLA001.Fields(48).Type = adLongVarWChar
        MLA001.Fields(49).Name = "Adrname"
        MLA001.Fields(49).Type = adWChar
        MLA001.Fields(49).Len = 50
        MLA001.Fields(50).Name = "Adrnum"
        MLA001.Fields(50).Type = adInteger
        MLA001.Fields(50).AuotoInc = True
        MLA001.Fields(51).Name = "Adrnum2"
        MLA001.Fields(51).Type = adWChar
        MLA001.Fields(51).Len = 20
        MLA001.Fields(52).Name = "Adrnumfield1"
        MLA001.Fields(52).Type = adInteger
        MLA001.Fields(53).Name = "Adrnumfield2"
        MLA001.Fields(53).Type = adInteger
        MLA001.Fields(54).Name = "Adrnumfield3"
        MLA001.Fields(54).Type = adInteger
        MLA001.Fields(55).Name = "Adrnumfield4"
        MLA001.Fields(55).Type = adInteger
        MLA001.Fields(56).Name = "Adrnumfield5"
        MLA001.Fields(56).Type = adInteger
        MLA001.Fields(57).Name = "Adrnumfield6"
        MLA001.Fields(57).Type = adInteger
        MLA001.Fields(58).Name = "Adrnumfield7"
        MLA001.Fields(58).Type = adInteger
        MLA001.Fields(59).Name = "Adrnumfield8"
        MLA001.Fields(59).Type = adInteger
        MLA001.Fields(60).Name = "Adrpagecall"
        ' Adrpagecall and Adrpagecall2 are small integers, while Adrpager next to them is 20-wide
        ' text.
        MLA001.Fields(60).Type = adSmallInt
        MLA001.Fields(61).Name = "Adrpagecall2"
        MLA001.Fields(61).Type = adSmallInt
        MLA001.Fields(62).Name = "Adrpager"
        MLA001.Fields(62).Type = adWChar
        MLA001.Fields(62).Len = 20
        MLA001.Fields(63).Name = "Adrphone"
        MLA001.Fields(63).Type = adWChar
        MLA001.Fields(63).Len = 20
        MLA001.Fields(64).Name = "Adrplace"
        MLA001.Fields(64).Type = adWChar
        MLA001.Fields(64).Len = 30
        MLA001.Fields(65).Name = "Adrshon"
        MLA001.Fields(65).Type = adWChar
        MLA001.Fields(65).Len = 10
        MLA001.Fields(66).Name = "Adrtelex"
        MLA001.Fields(66).Type = adWChar
        MLA001.Fields(66).Len = 20
        MLA001.Fields(67).Name = "Adrtitle"
        MLA001.Fields(67).Type = adWChar
        MLA001.Fields(67).Len = 30
        MLA001.Fields(68).Name = "Adrwebsite"
        MLA001.Fields(68).Type = adLongVarWChar
        MLA001.Fields(69).Name = "Adrzipc"
        MLA001.Fields(69).Type = adWChar
        MLA001.Fields(69).Len = 10
        ' Bonus is 100-wide text, while Diseases, Financial and Qualification are plain integers.
        MLA001.Fields(70).Name = "Bonus"
        MLA001.Fields(70).Type = adWChar
        MLA001.Fields(70).Len = 100
        MLA001.Fields(71).Name = "Date Entered"
        MLA001.Fields(71).Type = adDate
        MLA001.Fields(72).Name = "Date Updated"
        MLA001.Fields(72).Type = adDate
        MLA001.Fields(73).Name = "Diseases"
        MLA001.Fields(73).Type = adInteger
        MLA001.Fields(74).Name = "Entered By"
        MLA001.Fields(74).Type = adWChar
        MLA001.Fields(74).Len = 10
        MLA001.Fields(75).Name = "EntryID"
        MLA001.Fields(75).Type = adWChar
        MLA001.Fields(75).Len = 250
        MLA001.Fields(76).Name = "Financial"
        MLA001.Fields(76).Type = adInteger
        MLA001.Fields(77).Name = "KunWer"
        MLA001.Fields(77).Type = adBoolean
        MLA001.Fields(78).Name = "Qualification"
        MLA001.Fields(78).Type = adInteger
        MLA001.Fields(79).Name = "Updated By"
        MLA001.Fields(79).Type = adWChar
        MLA001.Fields(79).Len = 10

        ' Adrnum is both the auto-increment column and the only column of the primary key.
        MLA001.Indexes(0).Name = "AdrnumKey"
        MLA001.Indexes(0).Fields(0).Name = "Adrnum"
        MLA001.Indexes(0).PrimaryKey = True
        MLA001.Indexes(1).Name = "AdrnameKey"
        MLA001.Indexes(1).Fields(0).Name = "Adrname"
        MLA001.Indexes(2).Name = "Adrnum2Key"
        MLA001.Indexes(2).Fields(0).Name = "Adrnum2"
        MLA001.Indexes(3).Name = "AdrplaceKey"
        MLA001.Indexes(3).Fields(0).Name = "Adrplace"
        MLA001.Indexes(4).Name = "AdrshonKey"
        MLA001.Indexes(4).Fields(0).Name = "Adrshon"
        MLA001.Indexes(5).Name = "AdrzipcKey"
        MLA001.Indexes(5).Fields(0).Name = "Adrzipc"
        ' This index has the same name as the EntryID column it covers.
        MLA001.Indexes(6).Name = "EntryID"
        MLA001.Indexes(6).Fields(0).Name = "EntryID"

        MLA001.SetDefault = True

    End Sub
    ''' <summary>
    ''' Builds the shared Comment definition under the given name. It is called only for MLOBJ_Com1
    ''' through MLOBJ_Com10. Code, 50 wide, is the primary key, and Text is 150 wide.
    ''' </summary>
    Private Sub CreateComments(ByVal sName As String)
        On Error Resume Next

        ReDim Comment.Fields(1)
        ReDim Comment.Indexes(0)
        ReDim Comment.Indexes(0).Fields(0)

        ' sName is copied as given. CreateCompanyTable passes only strings its Case list has
        ' matched, so the name is spelled exactly as listed there.
        Comment.Name = sName

        Comment.Fields(0).Name = "Code"
        Comment.Fields(0).Type = adWChar
        Comment.Fields(0).Len = 50
        Comment.Fields(1).Name = "Text"
        Comment.Fields(1).Type = adWChar
        Comment.Fields(1).Len = 150

        Comment.Indexes(0).Name = "PrimaryKey"
        Comment.Indexes(0).Fields(0).Name = "Code"
        Comment.Indexes(0).PrimaryKey = True

        Comment.SetDefault = False


    End Sub
    ''' <summary>
    ''' This is the same two-column layout as CreateComments, written into Objtype instead of
    ''' Comment. Its only call passes "MLOBJ02".
    ''' </summary>
    Private Sub CreateMLOBJ02(ByVal sName As String)
        On Error Resume Next


        ' These ReDims replace only Objtype's arrays and leave Comment untouched, even though the
        ' two layouts are the same.
        ReDim Objtype.Fields(1)
        ReDim Objtype.Indexes(0)
        ReDim Objtype.Indexes(0).Fields(0)

        Objtype.Name = sName

        ' The columns match CreateComments: a 50-wide Code that forms the primary key and a
        ' 150-wide Text.
        Objtype.Fields(0).Name = "Code"
        Objtype.Fields(0).Type = adWChar
        Objtype.Fields(0).Len = 50
        Objtype.Fields(1).Name = "Text"
        Objtype.Fields(1).Type = adWChar
        Objtype.Fields(1).Len = 150

        Objtype.Indexes(0).Name = "PrimaryKey"
        Objtype.Indexes(0).Fields(0).Name = "Code"
        Objtype.Indexes(0).PrimaryKey = True

        Objtype.SetDefault = False
    End Sub

End Class

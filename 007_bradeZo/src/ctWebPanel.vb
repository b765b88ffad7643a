' Builds in-memory definitions of an attribute schema, a product table and a ShopInfo table, and
' hands each one to a database helper that creates the table in the company database. A caller
' first turns a database number and a table number into a table name with GetTableNames, then
' passes that name to CreateCompanyTable. CreateCompanyTable picks the matching Make_ routine.
' That routine fills the shared tempComp definition, or the separate ShopInfo definition, with
' field names, ADO-style type codes, lengths, auto-increment flags and indexes. CreateCompanyTable
' then calls CreateTable on the helper given to the constructor. Because tempComp is reused, each
' Make_ call must be followed by its CreateTable call before the next table is built.
Option Strict Off
Option Explicit On

Imports vallaTro
Imports melraNo
Imports melraNo.innGlobal
Imports quanoNex

''' <summary>
''' An instance is not tied to one table: every CreateCompanyTable call rebuilds the definition it
''' sends, so one instance can create all nine named tables in turn.
''' </summary>
Public Class ctWebPanel

    ''' <summary>
    ''' Database helper supplied by the constructor. Every branch of CreateCompanyTable calls its
    ''' CreateTable with 1 as the first argument, the same number GetTableNames uses for the company
    ''' database. If the helper is Nothing, the call raises an exception that CreateCompanyTable
    ''' swallows, so the result is False.
    ''' </summary>
    Private BLLDF As DatabaseFunctionBL = Nothing


    ''' <summary>
    ''' Database type passed to the constructor and kept for the lifetime of the instance.
    ''' </summary>
    Private g_nDatabaseType As Short
    Private CTF As innGlobal.TableType
    Private MLB001 As innGlobal.TableType 'melraNo.TableType
    Private MLB005 As innGlobal.TableType 'melraNo.TableType
    Private Currencies As innGlobal.TableType 'melraNo.TableType
    Private CurrFormats As innGlobal.TableType 'melraNo.TableType
    Private Country As innGlobal.TableType 'melraNo.TableType
    Private MLB010 As innGlobal.TableType 'melraNo.TableType
    Private ZipCodes As innGlobal.TableType 'melraNo.TableType
    Private Labels As innGlobal.TableType 'melraNo.TableType
    Private ISO As innGlobal.TableType 'melraNo.TableType
    Private SalaryPass As innGlobal.TableType 'melraNo.TableType
    Private BankNr As innGlobal.TableType 'melraNo.TableType
    Private UserInfo As innGlobal.TableType 'melraNo.TableType
    Private ModulesPassword As innGlobal.TableType 'melraNo.TableType
    Private MLB002 As innGlobal.TableType 'melraNo.TableType
    Private MLB003 As innGlobal.TableType 'melraNo.TableType
    Private MLB004 As innGlobal.TableType 'melraNo.TableType
    ''' <summary>
    ''' Shared working definition. Each Make_ routine except Make_ShopInfo replaces its Fields and
    ''' Indexes arrays and renames it, so at any moment it describes only the table built most
    ''' recently.
    ''' </summary>
    Private tempComp As innGlobal.TableType

    '12.04.04 RayonRights, UserAsrGrp, UserDoc
    Private RayonRights As innGlobal.TableType 'melraNo.TableType
    Private UserAdrGrp As innGlobal.TableType 'melraNo.TableType
    Private UserDoc As innGlobal.TableType 'melraNo.TableType
    ''' <summary>
    ''' Separate definition for the ShopInfo table, filled by Make_ShopInfo and passed to
    ''' CreateTable instead of tempComp, so building it leaves tempComp as it was.
    ''' </summary>
    Private ShopInfo As innGlobal.TableType


    ''' <summary>
    ''' These codes equal the ADO DataTypeEnum values of the same names (130 wide text, 7 date, 11
    ''' boolean, 5 double, 2 small integer, 3 integer, 203 long wide text) and are stored in each
    ''' field's Type for CreateTable to read.
    ''' </summary>
    Private Const adWChar As Integer = 130
    Private Const adDate As Integer = 7
    Private Const adBoolean As Integer = 11
    Private Const adDouble As Integer = 5
    Private Const adSmallInt As Integer = &H2
    Private Const adInteger As Integer = 3
    ''' <summary>
    ''' Used only for the seven JSON columns of product_flat, which get no Len, unlike the adWChar
    ''' columns.
    ''' </summary>
    Private Const adLongVarWChar As Integer = 203

    'programm struktuktur constructor
    Public Sub New(ByVal nDatabaseType As Short, ByVal blldf1 As DatabaseFunctionBL)
        ' The helper stored next must be set before any table is created, since CreateCompanyTable
        ' relies on it for every table.
        g_nDatabaseType = nDatabaseType
        BLLDF = blldf1
    End Sub
    ''' <summary>
    ''' Maps a database number and a table number to the name CreateCompanyTable accepts. Only
    ''' nWhatMDB = 1 has names, for table numbers 1 to 9. Database 0, any other database number, or
    ''' a table number outside 1 to 9 leaves the result empty. Example: (1, 8) gives "product_flat",
    ''' while (0, 8) and (1, 10) give "".
    ''' </summary>
    Public Function GetTableNames(ByVal nWhatMDB As Integer, ByVal nWhatTable As Integer) As String
        Dim sTable As String = ""

        Try
            Select Case nWhatMDB
                ' VB cases do not fall through, so this empty branch simply leaves sTable empty
                ' for database 0.
                Case 0
                Case 1
                    'Company database
                    Select Case nWhatTable

                        Case 1
                            sTable = "eav_attribute"

                        Case 2
                            sTable = "eav_attribute_option"
                        Case 3
                            sTable = "eav_attribute_option_value"
                        Case 4
                            sTable = "eav_attribute_label"
                        Case 5
                            sTable = "eav_attribute_group"
                        Case 6
                            sTable = "eav_attribute_set"
                        Case 7
                            sTable = "eav_entity_attribute"
                        Case 8
                            sTable = "product_flat"
                        Case 9
                            sTable = "ShopInfo"
                    End Select
            End Select
        Catch ex As Exception

        End Try

        ' Assigning to the function name sets the return value; an empty string means the pair
        ' named no table.
        GetTableNames = sTable

    End Function

    ''' <summary>
    ''' Builds the definition for the named table and asks the helper to create it, returning the
    ''' helper's result. The name must be one of the nine strings from GetTableNames. Any other name
    ''' matches no case and returns False without calling the helper. An exception, including one
    ''' from CreateTable, is caught and also yields False.
    ''' </summary>
    Public Function CreateCompanyTable(ByVal sTable As String) As Boolean

        ' Starts as False, which is the value returned when no case matches or an exception is
        ' caught.
        Dim bReturn As Boolean


        Try


            Select Case sTable

                Case "eav_attribute"
                    ' The builder runs first because CreateTable reads tempComp as it stands. Each
                    ' builder catches its own exceptions, so CreateTable is still called with
                    ' whatever part of the definition got filled.
                    Make_eavAttribute()
                    bReturn = BLLDF.CreateTable(1, tempComp)

                Case "eav_attribute_option"
                    Make_eavAttributeOption()
                    bReturn = BLLDF.CreateTable(1, tempComp)

                Case "eav_attribute_option_value"
                    Make_eavAttributeOptionValue()
                    bReturn = BLLDF.CreateTable(1, tempComp)

                Case "eav_attribute_label"
                    Make_eavAttributeLabel()
                    bReturn = BLLDF.CreateTable(1, tempComp)

                Case "eav_attribute_group"
                    Make_eavAttributeGroup()
                    bReturn = BLLDF.CreateTable(1, tempComp)

                Case "eav_attribute_set"
                    Make_eavAttributeSet()
                    bReturn = BLLDF.CreateTable(1, tempComp)

                Case "eav_entity_attribute"
                    Make_eavEntityAttribute()
                    bReturn = BLLDF.CreateTable(1, tempComp)

                Case "product_flat"
                    Make_product_flat()
                    bReturn = BLLDF.CreateTable(1, tempComp)
                Case "ShopInfo"
                    Make_ShopInfo()
                    ' ShopInfo is the only case that passes its own definition rather than
                    ' tempComp.
                    bReturn = BLLDF.CreateTable(1, ShopInfo)
            End Select

        Catch ex As Exception

        End Try

        Return bReturn
    End Function

    ''' <summary>
    ''' Describes catalog_eav_attribute, keyed by attribute_id. Its other 18 columns have the same
    ''' names, types and order as fields 17 to 34 of Make_eavAttribute; for example, field 1 here,
    ''' frontend_input_renderer, is field 17 there. Unlike in eav_attribute, attribute_id here is
    ''' not marked AuotoInc.
    ''' </summary>
    Private Sub Make_catalog_eav_attribute()
        Try
            ' ReDim takes upper bounds, so 18 gives 19 fields (0 to 18) and Indexes(2) gives three
            ' indexes. Each index then gets a single field slot from Fields(0).
            ReDim tempComp.Fields(18)
            ReDim tempComp.Indexes(2)
            ReDim tempComp.Indexes(0).Fields(0)
            ReDim tempComp.Indexes(1).Fields(0)
            ReDim tempComp.Indexes(2).Fields(0)

            tempComp.Name = "catalog_eav_attribute"

            With tempComp
                'new table
                .Fields(0).Name = "attribute_id"
                ' Integer columns get no Len; only the adWChar columns set one.
                .Fields(0).Type = adInteger
                .Fields(1).Name = "frontend_input_renderer"
                .Fields(1).Type = adWChar
                .Fields(1).Len = 255
                .Fields(2).Name = "is_global"
                .Fields(2).Type = adInteger
                .Fields(3).Name = "is_visible"
                .Fields(3).Type = adInteger
                .Fields(4).Name = "is_searchable"
                .Fields(4).Type = adInteger
                .Fields(5).Name = "is_filterable"
                .Fields(5).Type = adInteger
                .Fields(6).Name = "is_comparable"
                .Fields(6).Type = adInteger
                .Fields(7).Name = "is_visible_on_front"
                .Fields(7).Type = adInteger
                .Fields(8).Name = "is_html_allowed_on_front"
                .Fields(8).Type = adInteger
                .Fields(9).Name = "is_used_for_price_rules"
                .Fields(9).Type = adInteger
                .Fields(10).Name = "is_filterable_in_search"
                .Fields(10).Type = adInteger
                .Fields(11).Name = "used_in_product_listing"
                .Fields(11).Type = adInteger
                .Fields(12).Name = "used_for_sort_by"
                .Fields(12).Type = adInteger
                .Fields(13).Name = "is_configurable"
                .Fields(13).Type = adInteger
                .Fields(14).Name = "apply_to"
                .Fields(14).Type = adWChar
                .Fields(14).Len = 255
                .Fields(15).Name = "is_visible_in_advanced_search"
                .Fields(15).Type = adInteger
                .Fields(16).Name = "position"
                .Fields(16).Type = adInteger
                .Fields(17).Name = "is_wysiwyg_enabled"
                .Fields(17).Type = adInteger
                .Fields(18).Name = "is_used_for_promo_rules"
                .Fields(18).Type = adInteger

                'table indexes
                'table indexes
                .Indexes(0).Name = "IDX_CATALOG_EAV_ATTRIBUTE_USED_FOR_SORT_BY"
                ' Each index here covers exactly one column, named by the same string used in
                ' Fields.
                .Indexes(0).Fields(0).Name = "used_for_sort_by"
                .Indexes(0).PrimaryKey = False

                .Indexes(1).Name = "IDX_CATALOG_EAV_ATTRIBUTE_USED_IN_PRODUCT_LISTING"
                .Indexes(1).Fields(0).Name = "used_in_product_listing"
                .Indexes(1).PrimaryKey = False

                ' The primary index is named "PRIMARY" and flagged with PrimaryKey; the other two
                ' keep PrimaryKey False.
                .Indexes(2).Name = "PRIMARY"
                .Indexes(2).Fields(0).Name = "attribute_id"
                .Indexes(2).PrimaryKey = True


                ' SetDefault is cleared in every definition this class builds.
                .SetDefault = False

            End With


        Catch ex As Exception


        End Try

    End Sub

    ''' <summary>
    ''' Builds eav_attribute with 35 columns, since Fields(34) is the upper bound, and three
    ''' single-column indexes. attribute_id is the auto-increment key, and fields 17 to 34 repeat
    ''' the columns of catalog_eav_attribute.
    ''' </summary>
    Private Sub Make_eavAttribute()
        Try
            ReDim tempComp.Fields(34)
            ReDim tempComp.Indexes(2)
            ReDim tempComp.Indexes(0).Fields(0)
            ReDim tempComp.Indexes(1).Fields(0)
            ReDim tempComp.Indexes(2).Fields(0)

            tempComp.Name = "eav_attribute"

            With tempComp
                'table: eav_attribute
                'new table
                .Fields(0).Name = "attribute_code"
                .Fields(0).Type = adWChar
                .Fields(0).Len = 255
                .Fields(1).Name = "attribute_id"
                .Fields(1).Type = adInteger
                ' AuotoInc marks a column the database numbers itself; in the eav builders it is
                ' set on the same column that the PRIMARY index names.
                .Fields(1).AuotoInc = True
                .Fields(2).Name = "attribute_model"
                .Fields(2).Type = adWChar
                .Fields(2).Len = 255
                .Fields(3).Name = "backend_model"
                .Fields(3).Type = adWChar
                .Fields(3).Len = 255
                .Fields(4).Name = "backend_table"
                .Fields(4).Type = adWChar
                .Fields(4).Len = 255
                .Fields(5).Name = "backend_type"
                .Fields(5).Type = adWChar
                ' backend_type is capped at 8 characters and frontend_input at 50, shorter than
                ' the 255 used for most text columns here.
                .Fields(5).Len = 8
                .Fields(6).Name = "default_value"
                .Fields(6).Type = adWChar
                .Fields(6).Len = 255
                .Fields(7).Name = "entity_type_id"
                .Fields(7).Type = adInteger
                .Fields(8).Name = "frontend_class"
                .Fields(8).Type = adWChar
                .Fields(8).Len = 255
                .Fields(9).Name = "frontend_input"
                .Fields(9).Type = adWChar
                .Fields(9).Len = 50
                .Fields(10).Name = "frontend_label"
                .Fields(10).Type = adWChar
                .Fields(10).Len = 255
                .Fields(11).Name = "frontend_model"
                .Fields(11).Type = adWChar
                .Fields(11).Len = 255
                .Fields(12).Name = "is_required"
                ' These three flags use adSmallInt, while the flags from field 18 onward use
                ' adInteger.
                .Fields(12).Type = adSmallInt
                .Fields(13).Name = "is_unique"
                .Fields(13).Type = adSmallInt
                .Fields(14).Name = "is_user_defined"
                .Fields(14).Type = adSmallInt
                .Fields(15).Name = "note"
                .Fields(15).Type = adWChar
                .Fields(15).Len = 255
                .Fields(16).Name = "source_model"
                .Fields(16).Type = adWChar
                .Fields(16).Len = 255
                .Fields(17).Name = "frontend_input_renderer"
                .Fields(17).Type = adWChar
                .Fields(17).Len = 255
                .Fields(18).Name = "is_global"
                .Fields(18).Type = adInteger
                .Fields(19).Name = "is_visible"
                .Fields(19).Type = adInteger
                .Fields(20).Name = "is_searchable"
                .Fields(20).Type = adInteger
                .Fields(21).Name = "is_filterable"
                .Fields(21).Type = adInteger
                .Fields(22).Name = "is_comparable"
                .Fields(22).Type = adInteger
                .Fields(23).Name = "is_visible_on_front"
                .Fields(23).Type = adInteger
                .Fields(24).Name = "is_html_allowed_on_front"
                .Fields(24).Type = adInteger
                .Fields(25).Name = "is_used_for_price_rules"
                .Fields(25).Type = adInteger
                .Fields(26).Name = "is_filterable_in_search"
                .Fields(26).Type = adInteger
                .Fields(27).Name = "used_in_product_listing"
                .Fields(27).Type = adInteger
                .Fields(28).Name = "used_for_sort_by"
                .Fields(28).Type = adInteger
                .Fields(29).Name = "is_configurable"
                .Fields(29).Type = adInteger
                .Fields(30).Name = "apply_to"
                .Fields(30).Type = adWChar
                .Fields(30).Len = 255
                .Fields(31).Name = "is_visible_in_advanced_search"
                .Fields(31).Type = adInteger
                .Fields(32).Name = "position"
                .Fields(32).Type = adInteger
                .Fields(33).Name = "is_wysiwyg_enabled"
                .Fields(33).Type = adInteger
                .Fields(34).Name = "is_used_for_promo_rules"
                .Fields(34).Type = adInteger

                'table indexes
                'table indexes
                .Indexes(0).Name = "IDX_EAV_ATTRIBUTE_ENT"
                ' Non-key index on entity_type_id, the only integer column here besides the key
                ' and the flag columns.
                .Indexes(0).Fields(0).Name = "entity_type_id"
                .Indexes(0).PrimaryKey = False

                .Indexes(1).Name = "PRIMARY"
                .Indexes(1).Fields(0).Name = "attribute_id"
                .Indexes(1).PrimaryKey = True

                ' Lists attribute_code as its single column, with PrimaryKey False.
                .Indexes(2).Name = "UNQ_EAV_ATTRIBUTE_ENTITY_TYPE_ID_ATTRIBUTE_CODE"
                .Indexes(2).Fields(0).Name = "attribute_code"
                .Indexes(2).PrimaryKey = False


                .SetDefault = False

            End With


        Catch ex As Exception


        End Try

    End Sub

    ''' <summary>
    ''' Four columns with option_id as the auto-increment key, plus a non-key index on attribute_id.
    ''' </summary>
    Private Sub Make_eavAttributeOption()
        Try
            ReDim tempComp.Fields(3)
            ReDim tempComp.Indexes(1)
            ReDim tempComp.Indexes(0).Fields(0)
            ReDim tempComp.Indexes(1).Fields(0)


            tempComp.Name = "eav_attribute_option"

            With tempComp
                'new table
                .Fields(0).Name = "attribute_id"
                .Fields(0).Type = adInteger
                .Fields(1).Name = "code_id"
                .Fields(1).Type = adWChar
                ' code_id is stored as text up to 150 characters wide.
                .Fields(1).Len = 150
                .Fields(2).Name = "option_id"
                .Fields(2).Type = adInteger
                .Fields(2).AuotoInc = True
                .Fields(3).Name = "sort_order"
                .Fields(3).Type = adSmallInt


                'table indexes
                .Indexes(0).Name = "IDX_EAV_ATTRIBUTE_OPTION_ATTRIBUTE_ID"
                .Indexes(0).Fields(0).Name = "attribute_id"
                .Indexes(0).PrimaryKey = False

                .Indexes(1).Name = "PRIMARY"
                .Indexes(1).Fields(0).Name = "option_id"
                .Indexes(1).PrimaryKey = True


                .SetDefault = False

            End With


        Catch ex As Exception


        End Try

    End Sub


    ''' <summary>
    ''' Four columns with value_id as the auto-increment key, plus non-key indexes on option_id and
    ''' on lang_id.
    ''' </summary>
    Private Sub Make_eavAttributeOptionValue()
        Try
            ReDim tempComp.Fields(3)
            ReDim tempComp.Indexes(2)
            ReDim tempComp.Indexes(0).Fields(0)
            ReDim tempComp.Indexes(1).Fields(0)
            ReDim tempComp.Indexes(2).Fields(0)


            tempComp.Name = "eav_attribute_option_value"

            With tempComp
                'new table
                .Fields(0).Name = "option_id"
                .Fields(0).Type = adInteger
                .Fields(1).Name = "lang_id"
                .Fields(1).Type = adWChar
                ' lang_id is two characters wide, the same width as lang_id in eav_attribute_label
                ' and product_type_id in product_flat.
                .Fields(1).Len = 2
                .Fields(2).Name = "value"
                .Fields(2).Type = adWChar
                .Fields(2).Len = 255
                .Fields(3).Name = "value_id"
                .Fields(3).Type = adInteger
                .Fields(3).AuotoInc = True


                'table indexes
                .Indexes(0).Name = "IDX_EAV_ATTRIBUTE_OPTION_VALUE_OPTION_ID"
                .Indexes(0).Fields(0).Name = "option_id"
                .Indexes(0).PrimaryKey = False

                ' Despite STORE_ID in its name, this index covers the lang_id column.
                .Indexes(1).Name = "IDX_EAV_ATTRIBUTE_OPTION_VALUE_STORE_ID"
                .Indexes(1).Fields(0).Name = "lang_id"
                .Indexes(1).PrimaryKey = False

                .Indexes(2).Name = "PRIMARY"
                .Indexes(2).Fields(0).Name = "value_id"
                .Indexes(2).PrimaryKey = True


                .SetDefault = False

            End With


        Catch ex As Exception


        End Try

    End Sub

    ''' <summary>
    ''' Same shape as eav_attribute_option_value: four columns, attribute_label_id as the
    ''' auto-increment key, and non-key indexes on attribute_id and lang_id.
    ''' </summary>
    Private Sub Make_eavAttributeLabel()
        Try
            ReDim tempComp.Fields(3)
            ReDim tempComp.Indexes(2)
            ReDim tempComp.Indexes(0).Fields(0)
            ReDim tempComp.Indexes(1).Fields(0)
            ReDim tempComp.Indexes(2).Fields(0)


            tempComp.Name = "eav_attribute_label"

            With tempComp
                'new table
                .Fields(0).Name = "attribute_label_id"
                .Fields(0).Type = adInteger
                .Fields(0).AuotoInc = True
                .Fields(1).Name = "attribute_id"
                .Fields(1).Type = adInteger
                .Fields(2).Name = "lang_id"
                .Fields(2).Type = adWChar
                .Fields(2).Len = 2
                .Fields(3).Name = "value"
                .Fields(3).Type = adWChar
                .Fields(3).Len = 255


                'table indexes
                .Indexes(0).Name = "IDX_EAV_ATTRIBUTE_LABEL_ATTRIBUTE_ID"
                .Indexes(0).Fields(0).Name = "attribute_id"
                .Indexes(0).PrimaryKey = False

                .Indexes(1).Name = "IDX_EAV_ATTRIBUTE_LABEL_STORE_ID"
                .Indexes(1).Fields(0).Name = "lang_id"
                .Indexes(1).PrimaryKey = False

                .Indexes(2).Name = "PRIMARY"
                .Indexes(2).Fields(0).Name = "attribute_label_id"
                .Indexes(2).PrimaryKey = True


                .SetDefault = False

            End With


        Catch ex As Exception


        End Try

    End Sub

    Private Sub Make_eavAttributeGroup()
        Try
            ReDim tempComp.Fields(3)
            ' Indexes(0) allocates one index, which the primary key fills, so attribute_set_id
            ' here gets no index of its own.
            ReDim tempComp.Indexes(0)
            ReDim tempComp.Indexes(0).Fields(0)


            tempComp.Name = "eav_attribute_group"

            With tempComp
                'new table
                .Fields(0).Name = "attribute_group_id"
                .Fields(0).Type = adInteger
                .Fields(0).AuotoInc = True
                .Fields(1).Name = "attribute_set_id"
                .Fields(1).Type = adInteger
                .Fields(2).Name = "attribute_group_name"
                .Fields(2).Type = adWChar
                .Fields(2).Len = 50
                .Fields(3).Name = "sort_order"
                .Fields(3).Type = adInteger

                'table indexes
                .Indexes(0).Name = "PRIMARY"
                .Indexes(0).Fields(0).Name = "attribute_group_id"
                .Indexes(0).PrimaryKey = True

                .SetDefault = False

            End With


        Catch ex As Exception


        End Try

    End Sub

    ''' <summary>
    ''' The smallest definition: Fields(1) gives two columns, an auto-increment id and a name of up
    ''' to 50 characters.
    ''' </summary>
    Private Sub Make_eavAttributeSet()
        Try
            ReDim tempComp.Fields(1)
            ReDim tempComp.Indexes(0)
            ReDim tempComp.Indexes(0).Fields(0)


            tempComp.Name = "eav_attribute_set"

            With tempComp
                'new table
                .Fields(0).Name = "attribute_set_id"
                .Fields(0).Type = adInteger
                .Fields(0).AuotoInc = True
                .Fields(1).Name = "attribute_set_name"
                .Fields(1).Type = adWChar
                .Fields(1).Len = 50

                'table indexes
                .Indexes(0).Name = "PRIMARY"
                .Indexes(0).Fields(0).Name = "attribute_set_id"
                .Indexes(0).PrimaryKey = True

                .SetDefault = False

            End With


        Catch ex As Exception


        End Try

    End Sub

    ''' <summary>
    ''' Five integer columns with enity_attribute_id as the auto-increment key. attribute_set_id,
    ''' attribute_group_id and attribute_id share their names with the key columns of
    ''' eav_attribute_set, eav_attribute_group and eav_attribute.
    ''' </summary>
    Private Sub Make_eavEntityAttribute()
        Try
            ReDim tempComp.Fields(4)
            ReDim tempComp.Indexes(0)
            ReDim tempComp.Indexes(0).Fields(0)


            ' This Name is the table that gets created. It must match the string used in
            ' CreateCompanyTable and GetTableNames.
            tempComp.Name = "eav_entity_attribute"

            With tempComp
                'new table
                .Fields(0).Name = "enity_attribute_id"
                .Fields(0).Type = adInteger
                .Fields(0).AuotoInc = True
                .Fields(1).Name = "attribute_set_id"
                .Fields(1).Type = adInteger
                .Fields(2).Name = "attribute_group_id"
                .Fields(2).Type = adInteger
                .Fields(3).Name = "attribute_id"
                .Fields(3).Type = adInteger
                .Fields(4).Name = "sort_order"
                .Fields(4).Type = adInteger

                'table indexes
                .Indexes(0).Name = "PRIMARY"
                ' Uses the same spelling as field 0, enity_attribute_id, so the key names a column
                ' that exists in Fields.
                .Indexes(0).Fields(0).Name = "enity_attribute_id"
                .Indexes(0).PrimaryKey = True

                .SetDefault = False

            End With


        Catch ex As Exception


        End Try

    End Sub

    ''' <summary>
    ''' Defines product_flat with 19 columns keyed by product_id, which, unlike the eav keys, is not
    ''' marked AuotoInc. It holds seven long-text JSON columns, six 255-wide address and name
    ''' columns, two booleans, a double price and a three-character currency.
    ''' </summary>
    Private Sub Make_product_flat()
        Try
            ' Fields(18) gives 19 columns, but Indexes(0) allows only one index, the primary key.
            ReDim tempComp.Fields(18)
            ReDim tempComp.Indexes(0)
            ReDim tempComp.Indexes(0).Fields(0)


            tempComp.Name = "product_flat"

            With tempComp
                'new table
                .Fields(0).Name = "product_id"
                .Fields(0).Type = adInteger
                .Fields(1).Name = "product_type_id"
                .Fields(1).Type = adWChar
                .Fields(1).Len = 2
                .Fields(2).Name = "textarea_json"
                ' Long variable-length text columns take no Len, unlike the adWChar columns below.
                .Fields(2).Type = adLongVarWChar
                .Fields(3).Name = "general_json"
                .Fields(3).Type = adLongVarWChar
                .Fields(4).Name = "location_json"
                .Fields(4).Type = adLongVarWChar
                .Fields(5).Name = "features_json"
                .Fields(5).Type = adLongVarWChar
                .Fields(6).Name = "prices_json"
                .Fields(6).Type = adLongVarWChar
                .Fields(7).Name = "socialmedia_json"
                .Fields(7).Type = adLongVarWChar
                .Fields(8).Name = "statistics_counts_json"
                .Fields(8).Type = adLongVarWChar
                .Fields(9).Name = "name"
                .Fields(9).Type = adWChar
                .Fields(9).Len = 255
                .Fields(10).Name = "city"
                .Fields(10).Type = adWChar
                .Fields(10).Len = 255
                .Fields(11).Name = "zip"
                .Fields(11).Type = adWChar
                .Fields(11).Len = 255
                .Fields(12).Name = "street"
                .Fields(12).Type = adWChar
                .Fields(12).Len = 255
                .Fields(13).Name = "street_nr"
                .Fields(13).Type = adWChar
                .Fields(13).Len = 255
                .Fields(14).Name = "country"
                .Fields(14).Type = adWChar
                .Fields(14).Len = 255
                .Fields(15).Name = "join_deals"
                .Fields(15).Type = adBoolean
                .Fields(16).Name = "private_buyers"
                .Fields(16).Type = adBoolean
                .Fields(17).Name = "price"
                ' price is stored as a double, with its currency kept separately in the
                ' three-character price_currency.
                .Fields(17).Type = adDouble
                .Fields(18).Name = "price_currency"
                .Fields(18).Type = adWChar
                .Fields(18).Len = 3


                'table indexes
                .Indexes(0).Name = "PK_product_flat"
                .Indexes(0).Fields(0).Name = "product_id"
                .Indexes(0).PrimaryKey = True

                .SetDefault = False

            End With


        Catch ex As Exception


        End Try

    End Sub

    ''' <summary>
    ''' Fills ShopInfo rather than tempComp with three columns: siNr, an auto-increment integer;
    ''' siDate, a date; and siMessage, text up to 255 wide. The With block sits outside the Try, so
    ''' ShopInfo is the target throughout, and errors raised while filling it are swallowed as in
    ''' the other builders.
    ''' </summary>
    Private Sub Make_ShopInfo()
        With ShopInfo
            Try
                ' ReDim replaces the field array on each call, so repeated calls end with the same
                ' three-field layout.
                ReDim .Fields(2)
                ReDim .Indexes(0)


                .Name = "ShopInfo"

                'table siNr
                'new table
                .Fields(0).Name = "siNr"
                .Fields(0).Type = adInteger
                .Fields(0).AuotoInc = True
                'table siDate
                'new table
                .Fields(1).Name = "siDate"
                ' siDate is the only column in this class that uses adDate.
                .Fields(1).Type = adDate
                'table siMessage
                'new table
                .Fields(2).Name = "siMessage"
                .Fields(2).Type = adWChar
                .Fields(2).Len = 255

                .SetDefault = False

            Catch ex As Exception
            End Try
        End With
    End Sub

End Class

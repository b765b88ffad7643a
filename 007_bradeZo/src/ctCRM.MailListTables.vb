' Builds in-memory descriptions of several mail list and document tables. Each Make routine sizes
' a descriptor's Fields and Indexes arrays with ReDim. It then fills in the table name, each
' column's name and type code, a length for fixed text columns, and a single-column index. The
' routines only assign values to class-level descriptors. MakeMoreDocuments and
' MakeMLAFTPDocuments both fill the MoreDocuments descriptor, so whichever runs later decides what
' it holds. Error handling differs: MakeMLA012 skips failing statements, MakeCustomer_Lic and
' MakeMLAFTPDocuments discard exceptions, and MakeMLA014 and MakeMoreDocuments let them reach the
' caller.
Option Strict Off
Option Explicit On
Imports melraNo
Partial Public Class ctCRM

    'The Mail list tables


    Private Sub MakeMLA012()
        ' A failing assignment is skipped and the following ones still run, so an error leaves a
        ' partly filled descriptor without raising anything.
        On Error Resume Next
        ' Upper bound 5 gives six columns, indices 0 to 5. ReDim without Preserve discards earlier
        ' entries, so a repeated call starts from a fresh list.
        ReDim MLA012.Fields(5)
        ReDim MLA012.Indexes(0)
        ReDim MLA012.Indexes(0).Fields(0)
        ' Upper bound 2 gives one BitDefault slot for each of the three boolean columns 3 to 5.
        ' Adding a boolean column means raising this bound, or the extra assignment is silently
        ' skipped under Resume Next.
        ReDim MLA012.BitDefault(2)
        MLA012.Name = "MLA012"
        MLA012.Fields(0).Name = "Nr"
        MLA012.Fields(0).Type = 3
        ' Nr is the counter column and also the only column of the primary key set below.
        MLA012.Fields(0).AuotoInc = True
        MLA012.Fields(1).Name = "Name"
        MLA012.Fields(1).Type = adWChar
        ' Only fixed-width text columns get a Len; the long text MergeFields column has none.
        MLA012.Fields(1).Len = 100
        MLA012.Fields(2).Name = "MergeFields"
        MLA012.Fields(2).Type = adLongVarWChar
        MLA012.Fields(3).Type = adBoolean
        MLA012.BitDefault(0) = "NoContactFields"
        MLA012.Fields(3).Name = "NoContactFields"
        MLA012.Fields(4).Type = adBoolean
        MLA012.BitDefault(1) = "IncNoMail"
        MLA012.Fields(4).Name = "IncNoMail"
        MLA012.Fields(5).Type = adBoolean
        MLA012.BitDefault(2) = "ShowDesc"
        MLA012.Fields(5).Name = "ShowDesc"
        ' One index with one field, so the key is Nr alone.
        MLA012.Indexes(0).Name = "PrimaryKey"
        MLA012.Indexes(0).Fields(0).Name = "Nr"
        MLA012.Indexes(0).PrimaryKey = True
        MLA012.SetDefault = False
    End Sub

    Private Sub MakeCustomer_Lic()
        ' The empty Catch discards any exception, so filling stops at the failing line and the
        ' caller cannot tell a complete descriptor from a partial one.
        Try
            ' Upper bound 11 gives twelve columns, orders_id through LicNr.
            ReDim Customer_Lic.Fields(11)
            ReDim Customer_Lic.Indexes(0)
            ReDim Customer_Lic.Indexes(0).Fields(0)

            Customer_Lic.Name = "Customer_Lic"
            Customer_Lic.Fields(0).Name = "orders_id"
            Customer_Lic.Fields(0).Type = adWChar
            Customer_Lic.Fields(0).Len = 100


            Customer_Lic.Fields(1).Name = "customers_name"
            Customer_Lic.Fields(1).Type = adWChar
            Customer_Lic.Fields(1).Len = 100


            Customer_Lic.Fields(2).Name = "activation_code"
            Customer_Lic.Fields(2).Type = adWChar
            Customer_Lic.Fields(2).Len = 100


            Customer_Lic.Fields(3).Name = "no_activated"
            Customer_Lic.Fields(3).Type = 3

            Customer_Lic.Fields(4).Name = "activation_date"
            ' Code 7 marks date columns here and in the other routines.
            Customer_Lic.Fields(4).Type = 7 'adDate


            Customer_Lic.Fields(5).Name = "Recommendation"
            Customer_Lic.Fields(5).Type = adWChar
            Customer_Lic.Fields(5).Len = 100


            Customer_Lic.Fields(6).Name = "CompanyName"
            Customer_Lic.Fields(6).Type = adWChar
            Customer_Lic.Fields(6).Len = 100


            Customer_Lic.Fields(7).Name = "RegisteredName"
            Customer_Lic.Fields(7).Type = adWChar
            Customer_Lic.Fields(7).Len = 100


            Customer_Lic.Fields(8).Name = "CompanyAddress"
            Customer_Lic.Fields(8).Type = adWChar
            Customer_Lic.Fields(8).Len = 100


            Customer_Lic.Fields(9).Name = "EmailAddress"
            Customer_Lic.Fields(9).Type = adWChar
            Customer_Lic.Fields(9).Len = 100


            Customer_Lic.Fields(10).Name = "no_allowed"
            Customer_Lic.Fields(10).Type = 3

            Customer_Lic.Fields(11).Name = "LicNr"
            Customer_Lic.Fields(11).Type = 3
            Customer_Lic.Fields(1).AuotoInc = True

            Customer_Lic.Indexes(0).Name = "PrimaryKey"

            ' The key is LicNr alone, the last column.
            Customer_Lic.Indexes(0).Fields(0).Name = "LicNr"

            Customer_Lic.Indexes(0).PrimaryKey = True

            Customer_Lic.SetDefault = False

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' There is no error handling here, so any exception propagates to the caller.
    ''' </summary>
    Private Sub MakeMLA014()
        ' Twelve columns, indices 0 to 11, ending with Adrnum.
        ReDim MLA014.Fields(11)
        ReDim MLA014.Indexes(0)
        ReDim MLA014.Indexes(0).Fields(0)

        MLA014.Name = "MLA014"
        MLA014.Fields(0).Name = "Nr"
        MLA014.Fields(0).Type = 3
        MLA014.Fields(0).AuotoInc = True


        MLA014.Fields(1).Name = "Type"
        MLA014.Fields(1).Type = 3


        MLA014.Fields(2).Name = "OrderNr"
        MLA014.Fields(2).Type = 3


        MLA014.Fields(3).Name = "Title"
        MLA014.Fields(3).Type = adWChar
        MLA014.Fields(3).Len = 100


        MLA014.Fields(4).Name = "DateEntered"
        MLA014.Fields(4).Type = 7


        MLA014.Fields(5).Name = "Document"
        MLA014.Fields(5).Type = adWChar
        MLA014.Fields(5).Len = 100


        MLA014.Fields(6).Name = "DocumentPath"
        MLA014.Fields(6).Type = adWChar
        ' DocumentPath allows 250 characters against 100 for Document, leaving room for a full
        ' path.
        MLA014.Fields(6).Len = 250


        MLA014.Fields(7).Name = "Comments"
        MLA014.Fields(7).Type = adWChar
        MLA014.Fields(7).Len = 250

        MLA014.Fields(8).Name = "DocNr"
        MLA014.Fields(8).Type = 3


        MLA014.Fields(9).Name = "DocDate"
        MLA014.Fields(9).Type = 7


        MLA014.Fields(10).Name = "UserN"
        MLA014.Fields(10).Type = adWChar
        ' UserN is capped at 20 characters, the shortest text column in this file.
        MLA014.Fields(10).Len = 20


        MLA014.Fields(11).Name = "Adrnum"
        MLA014.Fields(11).Type = 3

        MLA014.Indexes(0).Name = "PrimaryKey"

        MLA014.Indexes(0).Fields(0).Name = "Nr"
        MLA014.SetDefault = False
    End Sub

    ''' <summary>
    ''' Six columns keyed on Nr. MakeMLAFTPDocuments rebuilds this same descriptor, so this layout
    ''' survives only if that routine has not run after it.
    ''' </summary>
    Private Sub MakeMoreDocuments()
        ReDim MoreDocuments.Fields(5)
        ReDim MoreDocuments.Indexes(0)
        ReDim MoreDocuments.Indexes(0).Fields(0)
        MoreDocuments.Name = "MoreDocuments"
        MoreDocuments.Fields(0).Name = "Nr"
        MoreDocuments.Fields(0).Type = 3
        MoreDocuments.Fields(0).AuotoInc = True

        MoreDocuments.Fields(1).Name = "DocNr"
        MoreDocuments.Fields(1).Type = 3

        MoreDocuments.Fields(2).Name = "Filename"
        MoreDocuments.Fields(2).Type = adWChar
        MoreDocuments.Fields(2).Len = 100

        MoreDocuments.Fields(3).Name = "DocumentPath"
        MoreDocuments.Fields(3).Type = adWChar
        MoreDocuments.Fields(3).Len = 250

        MoreDocuments.Fields(4).Name = "FromWhat"
        MoreDocuments.Fields(4).Type = 3

        MoreDocuments.Fields(5).Name = "OrderPO"
        MoreDocuments.Fields(5).Type = 3

        MoreDocuments.Indexes(0).Name = "PrimaryKey"
        MoreDocuments.Indexes(0).Fields(0).Name = "Nr"
        MoreDocuments.SetDefault = False
    End Sub
    Private Sub MakeMLAFTPDocuments()
        Try
            ' ReDim without Preserve replaces any earlier MoreDocuments layout with fourteen fresh
            ' columns instead of adding to it.
            ReDim MoreDocuments.Fields(13)
            ReDim MoreDocuments.Indexes(0)
            ReDim MoreDocuments.Indexes(0).Fields(0)

            ' The descriptor is renamed as well, so after this call MoreDocuments describes
            ' MLAFTPDocuments.
            MoreDocuments.Name = "MLAFTPDocuments"

            MoreDocuments.Fields(0).Name = "Nr"
            MoreDocuments.Fields(0).Type = 3
            MoreDocuments.Fields(0).AuotoInc = True


            MoreDocuments.Fields(1).Name = "FTPServer"
            MoreDocuments.Fields(1).Type = adWChar
            MoreDocuments.Fields(1).Len = 50


            MoreDocuments.Fields(2).Name = "FTPUser"
            MoreDocuments.Fields(2).Type = adWChar
            MoreDocuments.Fields(2).Len = 50


            MoreDocuments.Fields(3).Name = "FTPPass"
            MoreDocuments.Fields(3).Type = adWChar
            MoreDocuments.Fields(3).Len = 50


            MoreDocuments.Fields(4).Name = "FTPPath"
            MoreDocuments.Fields(4).Type = adWChar
            MoreDocuments.Fields(4).Len = 250


            MoreDocuments.Fields(5).Name = "FTPFilename"
            MoreDocuments.Fields(5).Type = adWChar
            MoreDocuments.Fields(5).Len = 100


            MoreDocuments.Fields(6).Name = "ModuleName"
            MoreDocuments.Fields(6).Type = adWChar
            MoreDocuments.Fields(6).Len = 50


            ' ModuleName and ModuleRecordNr together give a module name plus a record number
            ' within that module.
            MoreDocuments.Fields(7).Name = "ModuleRecordNr"
            MoreDocuments.Fields(7).Type = 3


            MoreDocuments.Fields(8).Name = "CusSupNum"
            MoreDocuments.Fields(8).Type = 3


            MoreDocuments.Fields(9).Name = "TranNr"
            MoreDocuments.Fields(9).Type = 3

            ' DateEntered/EnteredBy and DateUpdated/UpdatedBy form two date and user pairs for
            ' creation and last change.
            MoreDocuments.Fields(10).Name = "DateEntered"
            MoreDocuments.Fields(10).Type = 7 'adDate


            MoreDocuments.Fields(11).Name = "EnteredBy"
            MoreDocuments.Fields(11).Type = adWChar
            MoreDocuments.Fields(11).Len = 50


            MoreDocuments.Fields(12).Name = "DateUpdated"
            MoreDocuments.Fields(12).Type = 7 'adDate


            MoreDocuments.Fields(13).Name = "UpdatedBy"
            MoreDocuments.Fields(13).Type = adWChar
            MoreDocuments.Fields(13).Len = 50


            ' The index is named NrKey rather than PrimaryKey, unlike the other routines, but the
            ' PrimaryKey flag is still set below.
            MoreDocuments.Indexes(0).Name = "NrKey"

            MoreDocuments.Indexes(0).Fields(0).Name = "Nr"

            MoreDocuments.Indexes(0).PrimaryKey = True

            ' Each routine ends by setting SetDefault to False, after the columns and index are
            ' filled.
            MoreDocuments.SetDefault = False

        Catch ex As Exception
        End Try
    End Sub

End Class

Option Strict Off
Option Explicit On

Imports melraNo.innGlobal

Partial Public Class ctService

    ''' <summary>
    ''' Fills the shared tblSTKWebUserRights member with a table definition: its name, six fields,
    ''' four indexes and the list of Boolean fields. The database itself is not touched here.
    ''' </summary>
    Private Sub MakeSTKWebUserRights()

        ' ReDim takes upper bounds, so Fields(5) holds six fields (0 to 5) and Indexes(3) holds
        ' four indexes. Each bound must match the highest slot filled below.
        ReDim tblSTKWebUserRights.Fields(5)
        ' Each index's Fields array is sized on its own, and that can only happen once the Indexes
        ' array exists. The lines below therefore have to come after this one.
        ReDim tblSTKWebUserRights.Indexes(3)
        ReDim tblSTKWebUserRights.Indexes(0).Fields(0)
        ReDim tblSTKWebUserRights.Indexes(1).Fields(0)
        ' An upper bound of 1 gives this index two columns, TechPersonCode then Module_Name.
        ReDim tblSTKWebUserRights.Indexes(2).Fields(1)
        ReDim tblSTKWebUserRights.Indexes(3).Fields(0)
        ' Three slots name the Boolean fields Allowed, Read and Write.
        ReDim tblSTKWebUserRights.BitDefault(2)

        'COMMON
        tblSTKWebUserRights.Name = "STKWebUserRights"

        tblSTKWebUserRights.Fields(0).Name = "Nr"
        ' 3 is ADO's adInteger.
        tblSTKWebUserRights.Fields(0).Type = 3
        ' Nr is an auto-incremented integer, and the NrKey index below makes it the primary key.
        tblSTKWebUserRights.Fields(0).AuotoInc = True


        tblSTKWebUserRights.Fields(1).Name = "Module_Name"
        tblSTKWebUserRights.Fields(1).Type = adWChar
        tblSTKWebUserRights.Fields(1).Len = 50

        tblSTKWebUserRights.Fields(2).Name = "Allowed"
        tblSTKWebUserRights.Fields(2).Type = adBoolean
        ' The entry stores the field's name as text, identical to Fields(2).Name. Renaming the
        ' field means changing this string too.
        tblSTKWebUserRights.BitDefault(0) = "Allowed"

        tblSTKWebUserRights.Fields(3).Name = "Read"
        tblSTKWebUserRights.Fields(3).Type = adBoolean
        tblSTKWebUserRights.BitDefault(1) = "Read"

        tblSTKWebUserRights.Fields(4).Name = "Write"
        tblSTKWebUserRights.Fields(4).Type = adBoolean
        tblSTKWebUserRights.BitDefault(2) = "Write"

        tblSTKWebUserRights.Fields(5).Name = "TechPersonCode"
        tblSTKWebUserRights.Fields(5).Type = adWChar
        ' TechPersonCode is a fixed-width Unicode column of 10 characters. Module_Name is 50.
        tblSTKWebUserRights.Fields(5).Len = 10


        tblSTKWebUserRights.Indexes(0).Name = "NrKey"
        tblSTKWebUserRights.Indexes(0).Fields(0).Name = "Nr"
        tblSTKWebUserRights.Indexes(0).PrimaryKey = True

        tblSTKWebUserRights.Indexes(1).Name = "Module_NameKey"
        tblSTKWebUserRights.Indexes(1).Fields(0).Name = "Module_Name"
        tblSTKWebUserRights.Indexes(1).PrimaryKey = False

        tblSTKWebUserRights.Indexes(2).Name = "TechPersonCode_Module_NameKey"
        tblSTKWebUserRights.Indexes(2).Fields(0).Name = "TechPersonCode"
        ' Fields(1) is the second column of the composite key, after TechPersonCode. Indexes(3)
        ' covers TechPersonCode alone.
        tblSTKWebUserRights.Indexes(2).Fields(1).Name = "Module_Name"
        tblSTKWebUserRights.Indexes(2).PrimaryKey = False

        tblSTKWebUserRights.Indexes(3).Name = "TechPersonCodeKey"
        tblSTKWebUserRights.Indexes(3).Fields(0).Name = "TechPersonCode"
        tblSTKWebUserRights.Indexes(3).PrimaryKey = False

        tblSTKWebUserRights.SetDefault = True

    End Sub

End Class

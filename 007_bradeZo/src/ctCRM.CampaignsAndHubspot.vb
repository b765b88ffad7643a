' Builds in-memory table layouts for the CRM code tables, e-mails, document types, campaigns, the
' MLA tables and the Hubspot tables by filling class-level definition objects. Each method writes
' only the object it names: it sizes the Fields and Indexes arrays, then sets the table name, each
' column's name, type code and length, and the index columns with their PrimaryKey flag. Within a
' method the arrays must be sized before their elements are written. Because ReDim without
' Preserve discards earlier entries, calling a method again rebuilds its layout from scratch. Most
' methods absorb errors with On Error Resume Next, while the three Hubspot methods use an empty
' Catch.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Partial Public Class ctCRM

    ''' <summary>
    ''' Lays out CRM_TableD as two columns: a six-character Code that is the primary key and a
    ''' 250-character Text. CompanyCRM_TableE and CompanyCRM_TableF build the same layout under
    ''' their own names, so the three stay alike only while they are edited together.
    ''' </summary>
    Private Sub CompanyCRM_TableD()
        'UPGRADE_TODO: "On Error Resume Next" kann zu unvorhersehbaren Ergebnissen führen.
        On Error Resume Next

        ' ReDim Fields(1) gives two elements, indexes 0 and 1, one per column set below. Under On
        ' Error Resume Next a statement that raises is skipped and the next one still runs, so a
        ' failure leaves a partly filled definition rather than ending the method.
        ReDim CRM_TableD.Fields(1)
        ' Indexes must be sized before Indexes(0).Fields, because the next ReDim reaches into the
        ' element this one creates.
        ReDim CRM_TableD.Indexes(0)
        ReDim CRM_TableD.Indexes(0).Fields(0)
        CRM_TableD.Name = "CRM_TableD"
        CRM_TableD.Fields(0).Name = "Code"
        ' adWChar columns get their width from Len, so Code holds up to 6 characters and Text up
        ' to 250.
        CRM_TableD.Fields(0).Type = adWChar
        CRM_TableD.Fields(0).Len = 6
        CRM_TableD.Fields(1).Name = "Text"
        CRM_TableD.Fields(1).Type = adWChar
        CRM_TableD.Fields(1).Len = 250
        CRM_TableD.Indexes(0).Name = "PrimaryKey"
        CRM_TableD.Indexes(0).Fields(0).Name = "Code"
        ' Only this index carries the primary-key flag, so Code is the table's unique key.
        CRM_TableD.Indexes(0).PrimaryKey = True
        CRM_TableD.SetDefault = False
    End Sub


    ''' <summary>
    ''' Same Code(6)/Text(250) layout as CRM_TableD, stored under the name CRM_TableE.
    ''' </summary>
    Private Sub CompanyCRM_TableE()
        'UPGRADE_TODO: "On Error Resume Next" kann zu unvorhersehbaren Ergebnissen führen.
        On Error Resume Next

        ReDim CRM_TableE.Fields(1)
        ReDim CRM_TableE.Indexes(0)
        ReDim CRM_TableE.Indexes(0).Fields(0)
        CRM_TableE.Name = "CRM_TableE"
        CRM_TableE.Fields(0).Name = "Code"
        CRM_TableE.Fields(0).Type = adWChar
        CRM_TableE.Fields(0).Len = 6
        CRM_TableE.Fields(1).Name = "Text"
        CRM_TableE.Fields(1).Type = adWChar
        CRM_TableE.Fields(1).Len = 250
        CRM_TableE.Indexes(0).Name = "PrimaryKey"
        CRM_TableE.Indexes(0).Fields(0).Name = "Code"
        ' As in CRM_TableD, Code is the primary key, so each code appears once.
        CRM_TableE.Indexes(0).PrimaryKey = True
        CRM_TableE.SetDefault = False
    End Sub

    ''' <summary>
    ''' Same Code(6)/Text(250) layout as CRM_TableD, stored under the name CRM_TableF.
    ''' </summary>
    Private Sub CompanyCRM_TableF()
        'UPGRADE_TODO: "On Error Resume Next" kann zu unvorhersehbaren Ergebnissen führen.
        On Error Resume Next

        ReDim CRM_TableF.Fields(1)
        ReDim CRM_TableF.Indexes(0)
        ReDim CRM_TableF.Indexes(0).Fields(0)
        CRM_TableF.Name = "CRM_TableF"
        CRM_TableF.Fields(0).Name = "Code"
        CRM_TableF.Fields(0).Type = adWChar
        CRM_TableF.Fields(0).Len = 6
        CRM_TableF.Fields(1).Name = "Text"
        CRM_TableF.Fields(1).Type = adWChar
        CRM_TableF.Fields(1).Len = 250
        CRM_TableF.Indexes(0).Name = "PrimaryKey"
        CRM_TableF.Indexes(0).Fields(0).Name = "Code"
        CRM_TableF.Indexes(0).PrimaryKey = True
        CRM_TableF.SetDefault = False
    End Sub

    ''' <summary>
    ''' Lays out CRM_Emails with nine columns, indexes 0 to 8: an Nr key, sender and subject text,
    ''' two long-text columns, a Campaign number and three dates.
    ''' </summary>
    Private Sub MakeCRM_Emails()
        'UPGRADE_TODO: "On Error Resume Next" kann zu unvorhersehbaren Ergebnissen führen.
        On Error Resume Next

        ' Fields(8) yields nine slots; adding a column means raising this bound and filling the
        ' new last index.
        ReDim CRM_Emails.Fields(8)
        ReDim CRM_Emails.Indexes(0)
        ReDim CRM_Emails.Indexes(0).Fields(0)
        CRM_Emails.Name = "CRM_Emails"
        CRM_Emails.Fields(0).Name = "Nr"
        CRM_Emails.Fields(0).Type = 3
        ' AuotoInc is set only on the Nr columns of CRM_Emails, DocType, Campaign, MLAConfig and
        ' MLA011 in this file.
        CRM_Emails.Fields(0).AuotoInc = True
        CRM_Emails.Fields(1).Name = "Sender"
        CRM_Emails.Fields(1).Type = adWChar
        CRM_Emails.Fields(1).Len = 150
        CRM_Emails.Fields(2).Name = "Subject"
        CRM_Emails.Fields(2).Type = adWChar
        CRM_Emails.Fields(2).Len = 250
        CRM_Emails.Fields(3).Name = "Attachment"
        ' Long-text columns are given no Len, unlike the fixed-width adWChar columns.
        CRM_Emails.Fields(3).Type = adLongVarWChar    '203
        CRM_Emails.Fields(4).Name = "HtmlText"
        CRM_Emails.Fields(4).Type = adLongVarWChar    '203
        CRM_Emails.Fields(5).Name = "Campaign"
        ' Campaign uses type code 3, the same code as the Nr column built by MakeCampaign.
        CRM_Emails.Fields(5).Type = 3
        CRM_Emails.Fields(6).Name = "DateSent"
        ' DateSent, DateEntered and DateUpdated all share type code 7.
        CRM_Emails.Fields(6).Type = 7
        CRM_Emails.Fields(7).Name = "DateEntered"
        CRM_Emails.Fields(7).Type = 7
        CRM_Emails.Fields(8).Name = "DateUpdated"
        CRM_Emails.Fields(8).Type = 7
        CRM_Emails.Indexes(0).Name = "PrimaryKey"
        CRM_Emails.Indexes(0).Fields(0).Name = "Nr"
        ' Nr is the single primary-key column.
        CRM_Emails.Indexes(0).PrimaryKey = True
        CRM_Emails.SetDefault = False
    End Sub

    ''' <summary>
    ''' Lays out CRM_EmailRelation as a pair of type-3 columns, DocNr and Adrnum, so one row links
    ''' one document number to one address number.
    ''' </summary>
    Private Sub MakeCRM_EmailRelation()
        'UPGRADE_TODO: "On Error Resume Next" kann zu unvorhersehbaren Ergebnissen führen.
        On Error Resume Next

        With CRM_EmailRelation
            ' Inside the With block, .Fields refers to CRM_EmailRelation.Fields. This method sets
            ' only the name and the two columns; it neither sizes Indexes nor assigns SetDefault.
            ReDim .Fields(1)
            .Name = "CRM_EmailRelation"
            .Fields(0).Name = "DocNr"
            .Fields(0).Type = 3
            .Fields(1).Name = "Adrnum"
            .Fields(1).Type = 3
        End With
    End Sub

    ''' <summary>
    ''' Lays out DocType with an Nr primary key and a 100-character Type, plus a second index on
    ''' Type.
    ''' </summary>
    Private Sub MakeDocType()
        'UPGRADE_TODO: "On Error Resume Next" kann zu unvorhersehbaren Ergebnissen führen.
        On Error Resume Next

        With DocType
            ReDim .Fields(1)
            ' Indexes(1) creates two index slots, 0 and 1, and each needs its own Fields ReDim
            ' below before its column name can be written.
            ReDim .Indexes(1)
            ReDim .Indexes(0).Fields(0)
            ReDim .Indexes(1).Fields(0)
            .Name = "DocType"
            .Fields(0).Name = "Nr"
            .Fields(0).Type = 3
            .Fields(0).AuotoInc = True
            .Fields(1).Name = "Type"
            .Fields(1).Type = adWChar
            .Fields(1).Len = 100
            .Indexes(0).Name = "PrimaryKey"
            .Indexes(0).Fields(0).Name = "Nr"
            .Indexes(0).PrimaryKey = True
            ' DocTypeKey indexes the Type text but is not flagged as primary, so Nr stays the only
            ' primary key.
            .Indexes(1).Name = "DocTypeKey"
            .Indexes(1).Fields(0).Name = "Type"
            .Indexes(1).PrimaryKey = False
            .SetDefault = False
        End With
    End Sub

    ''' <summary>
    ''' Lays out Campaign with seven columns, indexes 0 to 6: an Nr key, a 150-character name, a
    ''' long-text description, a one-character Type, Costs and a start and end date.
    ''' </summary>
    Private Sub MakeCampaign()
        'UPGRADE_TODO: "On Error Resume Next" kann zu unvorhersehbaren Ergebnissen führen.
        On Error Resume Next

        ReDim Campaign.Fields(6)
        ReDim Campaign.Indexes(0)
        ReDim Campaign.Indexes(0).Fields(0)
        Campaign.Name = "Campaign"
        Campaign.Fields(0).Name = "Nr"
        Campaign.Fields(0).Type = 3
        Campaign.Fields(0).AuotoInc = True
        Campaign.Fields(1).Name = "CampaignName"
        Campaign.Fields(1).Type = adWChar
        Campaign.Fields(1).Len = 150
        Campaign.Fields(2).Name = "Description"
        Campaign.Fields(2).Type = adLongVarWChar    '203
        Campaign.Fields(3).Name = "Type"
        Campaign.Fields(3).Type = adWChar
        ' Len 1 limits Type to a single character.
        Campaign.Fields(3).Len = 1
        Campaign.Fields(4).Name = "Costs"
        ' Costs uses type code 5, the same code as Tolerance in MLAConfig; neither gets a Len.
        Campaign.Fields(4).Type = 5
        Campaign.Fields(5).Name = "StartDate"
        Campaign.Fields(5).Type = 7
        Campaign.Fields(6).Name = "EndDate"
        Campaign.Fields(6).Type = 7

        ' The blank line above separates the columns from the index; Nr is the only indexed
        ' column.
        Campaign.Indexes(0).Name = "PrimaryKey"
        Campaign.Indexes(0).Fields(0).Name = "Nr"
        Campaign.Indexes(0).PrimaryKey = True
        Campaign.SetDefault = False
    End Sub

    ''' <summary>
    ''' Lays out CampaignRelation as CampaignNr and Adrnum pairs, both type code 3.
    ''' </summary>
    Private Sub MakeCampaignRelation()
        'UPGRADE_TODO: "On Error Resume Next" kann zu unvorhersehbaren Ergebnissen führen.
        On Error Resume Next

        ReDim CampaignRelation.Fields(1)
        ReDim CampaignRelation.Indexes(0)
        ReDim CampaignRelation.Indexes(0).Fields(0)
        CampaignRelation.Name = "CampaignRelation"
        CampaignRelation.Fields(0).Name = "CampaignNr"
        CampaignRelation.Fields(0).Type = 3
        CampaignRelation.Fields(1).Name = "Adrnum"
        CampaignRelation.Fields(1).Type = 3
        ' CampaignKey indexes CampaignNr with PrimaryKey False, so this layout declares no primary
        ' key.
        CampaignRelation.Indexes(0).Name = "CampaignKey"
        CampaignRelation.Indexes(0).Fields(0).Name = "CampaignNr"
        CampaignRelation.Indexes(0).PrimaryKey = False
        CampaignRelation.SetDefault = False
    End Sub

    ''' <summary>
    ''' Lays out CRM_LinkType as a 50-character Code primary key and a 150-character Text, the same
    ''' shape as CRM_Com1 through CRM_Com10.
    ''' </summary>
    Private Sub MakeCRMLinkType()
        'UPGRADE_TODO: "On Error Resume Next" kann zu unvorhersehbaren Ergebnissen führen.
        On Error Resume Next

        ReDim CRM_LinkType.Fields(1)
        ReDim CRM_LinkType.Indexes(0)
        ReDim CRM_LinkType.Indexes(0).Fields(0)
        CRM_LinkType.Name = "CRM_LinkType"
        CRM_LinkType.Fields(0).Name = "Code"
        CRM_LinkType.Fields(0).Type = adWChar
        CRM_LinkType.Fields(0).Len = 50
        CRM_LinkType.Fields(1).Name = "Text"
        CRM_LinkType.Fields(1).Type = adWChar
        CRM_LinkType.Fields(1).Len = 150
        CRM_LinkType.Indexes(0).Name = "PrimaryKey"
        CRM_LinkType.Indexes(0).Fields(0).Name = "Code"
        CRM_LinkType.Indexes(0).PrimaryKey = True
        CRM_LinkType.SetDefault = False
    End Sub

    ''' <summary>
    ''' Same Code(50)/Text(150) layout as CRM_LinkType, stored under the name CRM_Com1. The ten
    ''' CRM_Com methods differ only in the object and table name they write.
    ''' </summary>
    Private Sub MakeCRM_Com1()
        'UPGRADE_TODO: "On Error Resume Next" kann zu unvorhersehbaren Ergebnissen führen.
        On Error Resume Next

        ReDim CRM_Com1.Fields(1)
        ReDim CRM_Com1.Indexes(0)
        ReDim CRM_Com1.Indexes(0).Fields(0)
        CRM_Com1.Name = "CRM_Com1"
        CRM_Com1.Fields(0).Name = "Code"
        CRM_Com1.Fields(0).Type = adWChar
        CRM_Com1.Fields(0).Len = 50
        CRM_Com1.Fields(1).Name = "Text"
        CRM_Com1.Fields(1).Type = adWChar
        CRM_Com1.Fields(1).Len = 150
        CRM_Com1.Indexes(0).Name = "PrimaryKey"
        CRM_Com1.Indexes(0).Fields(0).Name = "Code"
        CRM_Com1.Indexes(0).PrimaryKey = True
        CRM_Com1.SetDefault = False
    End Sub

    ''' <summary>
    ''' Same layout as CRM_Com1, stored under the name CRM_Com2.
    ''' </summary>
    Private Sub MakeCRM_Com2()
        'UPGRADE_TODO: "On Error Resume Next" kann zu unvorhersehbaren Ergebnissen führen.
        On Error Resume Next

        ReDim CRM_Com2.Fields(1)
        ReDim CRM_Com2.Indexes(0)
        ReDim CRM_Com2.Indexes(0).Fields(0)
        CRM_Com2.Name = "CRM_Com2"
        CRM_Com2.Fields(0).Name = "Code"
        CRM_Com2.Fields(0).Type = adWChar
        CRM_Com2.Fields(0).Len = 50
        CRM_Com2.Fields(1).Name = "Text"
        CRM_Com2.Fields(1).Type = adWChar
        CRM_Com2.Fields(1).Len = 150
        CRM_Com2.Indexes(0).Name = "PrimaryKey"
        CRM_Com2.Indexes(0).Fields(0).Name = "Code"
        CRM_Com2.Indexes(0).PrimaryKey = True
        CRM_Com2.SetDefault = False
    End Sub

    ''' <summary>
    ''' Same layout as CRM_Com1, stored under the name CRM_Com3.
    ''' </summary>
    Private Sub MakeCRM_Com3()
        'UPGRADE_TODO: "On Error Resume Next" kann zu unvorhersehbaren Ergebnissen führen.
        On Error Resume Next

        ReDim CRM_Com3.Fields(1)
        ReDim CRM_Com3.Indexes(0)
        ReDim CRM_Com3.Indexes(0).Fields(0)
        CRM_Com3.Name = "CRM_Com3"
        CRM_Com3.Fields(0).Name = "Code"
        CRM_Com3.Fields(0).Type = adWChar
        CRM_Com3.Fields(0).Len = 50
        CRM_Com3.Fields(1).Name = "Text"
        CRM_Com3.Fields(1).Type = adWChar
        CRM_Com3.Fields(1).Len = 150
        CRM_Com3.Indexes(0).Name = "PrimaryKey"
        CRM_Com3.Indexes(0).Fields(0).Name = "Code"
        CRM_Com3.Indexes(0).PrimaryKey = True
        CRM_Com3.SetDefault = False
    End Sub

    ''' <summary>
    ''' Same layout as CRM_Com1, stored under the name CRM_Com4.
    ''' </summary>
    Private Sub MakeCRM_Com4()
        'UPGRADE_TODO: "On Error Resume Next" kann zu unvorhersehbaren Ergebnissen führen.
        On Error Resume Next

        ReDim CRM_Com4.Fields(1)
        ReDim CRM_Com4.Indexes(0)
        ReDim CRM_Com4.Indexes(0).Fields(0)
        CRM_Com4.Name = "CRM_Com4"
        CRM_Com4.Fields(0).Name = "Code"
        CRM_Com4.Fields(0).Type = adWChar
        CRM_Com4.Fields(0).Len = 50
        CRM_Com4.Fields(1).Name = "Text"
        CRM_Com4.Fields(1).Type = adWChar
        CRM_Com4.Fields(1).Len = 150
        CRM_Com4.Indexes(0).Name = "PrimaryKey"
        CRM_Com4.Indexes(0).Fields(0).Name = "Code"
        CRM_Com4.Indexes(0).PrimaryKey = True
        CRM_Com4.SetDefault = False
    End Sub

    ''' <summary>
    ''' Same layout as CRM_Com1, stored under the name CRM_Com5.
    ''' </summary>
    Private Sub MakeCRM_Com5()
        'UPGRADE_TODO: "On Error Resume Next" kann zu unvorhersehbaren Ergebnissen führen.
        On Error Resume Next

        ReDim CRM_Com5.Fields(1)
        ReDim CRM_Com5.Indexes(0)
        ReDim CRM_Com5.Indexes(0).Fields(0)
        CRM_Com5.Name = "CRM_Com5"
        CRM_Com5.Fields(0).Name = "Code"
        CRM_Com5.Fields(0).Type = adWChar
        CRM_Com5.Fields(0).Len = 50
        CRM_Com5.Fields(1).Name = "Text"
        CRM_Com5.Fields(1).Type = adWChar
        CRM_Com5.Fields(1).Len = 150
        CRM_Com5.Indexes(0).Name = "PrimaryKey"
        CRM_Com5.Indexes(0).Fields(0).Name = "Code"
        CRM_Com5.Indexes(0).PrimaryKey = True
        CRM_Com5.SetDefault = False
    End Sub

    ''' <summary>
    ''' Same layout as CRM_Com1, stored under the name CRM_Com6.
    ''' </summary>
    Private Sub MakeCRM_Com6()
        'UPGRADE_TODO: "On Error Resume Next" kann zu unvorhersehbaren Ergebnissen führen.
        On Error Resume Next

        ReDim CRM_Com6.Fields(1)
        ReDim CRM_Com6.Indexes(0)
        ReDim CRM_Com6.Indexes(0).Fields(0)
        CRM_Com6.Name = "CRM_Com6"
        CRM_Com6.Fields(0).Name = "Code"
        CRM_Com6.Fields(0).Type = adWChar
        CRM_Com6.Fields(0).Len = 50
        CRM_Com6.Fields(1).Name = "Text"
        CRM_Com6.Fields(1).Type = adWChar
        CRM_Com6.Fields(1).Len = 150
        CRM_Com6.Indexes(0).Name = "PrimaryKey"
        CRM_Com6.Indexes(0).Fields(0).Name = "Code"
        CRM_Com6.Indexes(0).PrimaryKey = True
        CRM_Com6.SetDefault = False
    End Sub

    ''' <summary>
    ''' Same layout as CRM_Com1, stored under the name CRM_Com7.
    ''' </summary>
    Private Sub MakeCRM_Com7()
        'UPGRADE_TODO: "On Error Resume Next" kann zu unvorhersehbaren Ergebnissen führen.
        On Error Resume Next

        ReDim CRM_Com7.Fields(1)
        ReDim CRM_Com7.Indexes(0)
        ReDim CRM_Com7.Indexes(0).Fields(0)
        CRM_Com7.Name = "CRM_Com7"
        CRM_Com7.Fields(0).Name = "Code"
        CRM_Com7.Fields(0).Type = adWChar
        CRM_Com7.Fields(0).Len = 50
        CRM_Com7.Fields(1).Name = "Text"
        CRM_Com7.Fields(1).Type = adWChar
        CRM_Com7.Fields(1).Len = 150
        CRM_Com7.Indexes(0).Name = "PrimaryKey"
        CRM_Com7.Indexes(0).Fields(0).Name = "Code"
        CRM_Com7.Indexes(0).PrimaryKey = True
        CRM_Com7.SetDefault = False
    End Sub

    ''' <summary>
    ''' Same layout as CRM_Com1, stored under the name CRM_Com8.
    ''' </summary>
    Private Sub MakeCRM_Com8()
        'UPGRADE_TODO: "On Error Resume Next" kann zu unvorhersehbaren Ergebnissen führen.
        On Error Resume Next

        ReDim CRM_Com8.Fields(1)
        ReDim CRM_Com8.Indexes(0)
        ReDim CRM_Com8.Indexes(0).Fields(0)
        CRM_Com8.Name = "CRM_Com8"
        CRM_Com8.Fields(0).Name = "Code"
        CRM_Com8.Fields(0).Type = adWChar
        CRM_Com8.Fields(0).Len = 50
        CRM_Com8.Fields(1).Name = "Text"
        CRM_Com8.Fields(1).Type = adWChar
        CRM_Com8.Fields(1).Len = 150
        CRM_Com8.Indexes(0).Name = "PrimaryKey"
        CRM_Com8.Indexes(0).Fields(0).Name = "Code"
        CRM_Com8.Indexes(0).PrimaryKey = True
        CRM_Com8.SetDefault = False
    End Sub

    ''' <summary>
    ''' Same layout as CRM_Com1, stored under the name CRM_Com9.
    ''' </summary>
    Private Sub MakeCRM_Com9()
        'UPGRADE_TODO: "On Error Resume Next" kann zu unvorhersehbaren Ergebnissen führen.
        On Error Resume Next

        ReDim CRM_Com9.Fields(1)
        ReDim CRM_Com9.Indexes(0)
        ReDim CRM_Com9.Indexes(0).Fields(0)
        CRM_Com9.Name = "CRM_Com9"
        CRM_Com9.Fields(0).Name = "Code"
        CRM_Com9.Fields(0).Type = adWChar
        CRM_Com9.Fields(0).Len = 50
        CRM_Com9.Fields(1).Name = "Text"
        CRM_Com9.Fields(1).Type = adWChar
        CRM_Com9.Fields(1).Len = 150
        CRM_Com9.Indexes(0).Name = "PrimaryKey"
        CRM_Com9.Indexes(0).Fields(0).Name = "Code"
        CRM_Com9.Indexes(0).PrimaryKey = True
        CRM_Com9.SetDefault = False
    End Sub

    ''' <summary>
    ''' Same layout as CRM_Com1, stored under the name CRM_Com10.
    ''' </summary>
    Private Sub MakeCRM_Com10()
        'UPGRADE_TODO: "On Error Resume Next" kann zu unvorhersehbaren Ergebnissen führen.
        On Error Resume Next

        ReDim CRM_Com10.Fields(1)
        ReDim CRM_Com10.Indexes(0)
        ReDim CRM_Com10.Indexes(0).Fields(0)
        CRM_Com10.Name = "CRM_Com10"
        CRM_Com10.Fields(0).Name = "Code"
        CRM_Com10.Fields(0).Type = adWChar
        CRM_Com10.Fields(0).Len = 50
        CRM_Com10.Fields(1).Name = "Text"
        CRM_Com10.Fields(1).Type = adWChar
        CRM_Com10.Fields(1).Len = 150
        CRM_Com10.Indexes(0).Name = "PrimaryKey"
        CRM_Com10.Indexes(0).Fields(0).Name = "Code"
        CRM_Com10.Indexes(0).PrimaryKey = True
        CRM_Com10.SetDefault = False
    End Sub

    ''' <summary>
    ''' Lays out MLAConfig with six columns, indexes 0 to 5: an Nr primary key, 250-character Name
    ''' and Path, a Tolerance of type code 5, and two long-text columns, External and Duplicate.
    ''' </summary>
    Private Sub MakeMLAConfig()
        'UPGRADE_TODO: "On Error Resume Next" kann zu unvorhersehbaren Ergebnissen führen.
        On Error Resume Next

        ReDim MLAConfig.Fields(5)
        ReDim MLAConfig.Indexes(0)
        ReDim MLAConfig.Indexes(0).Fields(0)
        MLAConfig.Name = "MLAConfig"
        MLAConfig.Fields(0).Name = "Nr"
        MLAConfig.Fields(0).Type = 3
        MLAConfig.Fields(0).AuotoInc = True
        MLAConfig.Fields(1).Name = "Name"
        MLAConfig.Fields(1).Type = adWChar
        MLAConfig.Fields(1).Len = 250
        MLAConfig.Fields(2).Name = "Path"
        MLAConfig.Fields(2).Type = adWChar
        MLAConfig.Fields(2).Len = 250
        MLAConfig.Fields(3).Name = "Tolerance"
        MLAConfig.Fields(3).Type = 5
        MLAConfig.Fields(4).Name = "External"
        MLAConfig.Fields(4).Type = adLongVarWChar '203
        MLAConfig.Fields(5).Name = "Duplicate"
        MLAConfig.Fields(5).Type = adLongVarWChar '203
        MLAConfig.Indexes(0).Name = "PrimaryKey"
        MLAConfig.Indexes(0).Fields(0).Name = "Nr"
        MLAConfig.Indexes(0).PrimaryKey = True
        MLAConfig.SetDefault = False
    End Sub

    Private Sub MakeMLAConfig1()
        'UPGRADE_TODO: "On Error Resume Next" kann zu unvorhersehbaren Ergebnissen führen.
        On Error Resume Next

        ' Lays out MLAConfig1 with three columns: Nr, a 150-character FieldName and a long-text
        ' Link.
        ReDim MLAConfig1.Fields(2)
        ReDim MLAConfig1.Indexes(0)
        ReDim MLAConfig1.Indexes(0).Fields(0)
        MLAConfig1.Name = "MLAConfig1"
        ' Unlike the Nr in MLAConfig, this Nr has no AuotoInc flag.
        MLAConfig1.Fields(0).Name = "Nr"
        MLAConfig1.Fields(0).Type = 3
        MLAConfig1.Fields(1).Name = "FieldName"
        MLAConfig1.Fields(1).Type = adWChar
        MLAConfig1.Fields(1).Len = 150
        MLAConfig1.Fields(2).Name = "Link"
        MLAConfig1.Fields(2).Type = adLongVarWChar '203
        ' NrKey indexes Nr with PrimaryKey False, so this layout declares no primary key.
        MLAConfig1.Indexes(0).Name = "NrKey"
        MLAConfig1.Indexes(0).Fields(0).Name = "Nr"
        MLAConfig1.Indexes(0).PrimaryKey = False
        MLAConfig1.SetDefault = False
    End Sub

    ''' <summary>
    ''' Lays out MLALinkAdrTypes as three type-3 columns, Adrnum, LinkAdrnum and Agrnum, indexed on
    ''' Adrnum only.
    ''' </summary>
    Private Sub MakeMLALinkAdrTypes()

        'UPGRADE_TODO: "On Error Resume Next" kann zu unvorhersehbaren Ergebnissen führen.
        On Error Resume Next

        ReDim MLALinkAdrTypes.Fields(2)
        ReDim MLALinkAdrTypes.Indexes(0)
        ReDim MLALinkAdrTypes.Indexes(0).Fields(0)
        MLALinkAdrTypes.Name = "MLALinkAdrTypes"
        MLALinkAdrTypes.Fields(0).Name = "Adrnum"
        MLALinkAdrTypes.Fields(0).Type = 3
        MLALinkAdrTypes.Fields(1).Name = "LinkAdrnum"
        MLALinkAdrTypes.Fields(1).Type = 3
        MLALinkAdrTypes.Fields(2).Name = "Agrnum"
        MLALinkAdrTypes.Fields(2).Type = 3
        MLALinkAdrTypes.Indexes(0).Name = "AdrnumKey"
        MLALinkAdrTypes.Indexes(0).Fields(0).Name = "Adrnum"
        ' AdrnumKey is not flagged as primary, so the layout declares no primary key.
        MLALinkAdrTypes.Indexes(0).PrimaryKey = False
        MLALinkAdrTypes.SetDefault = False
    End Sub

    ''' <summary>
    ''' Lays out HubspotCompanies with fourteen columns: an Adrnum number followed by thirteen
    ''' 50-character text columns. An exception here jumps to the empty Catch and skips every later
    ''' assignment, so the definition stops at the failing line instead of continuing as in the
    ''' Resume Next methods.
    ''' </summary>
    Private Sub MakeHubspotCompanies()
        Try
            ' Fields(13) yields fourteen slots, indexes 0 to 13, one for each column below.
            ReDim HubspotCompanies.Fields(13)
            ReDim HubspotCompanies.Indexes(0)
            ReDim HubspotCompanies.Indexes(0).Fields(0)
            ' BitDefault(0) creates a single element that this method does not fill further.
            ReDim HubspotCompanies.BitDefault(0)
            HubspotCompanies.Name = "HubspotCompanies"
            HubspotCompanies.Fields(0).Name = "Adrnum"
            HubspotCompanies.Fields(0).Type = 3
            HubspotCompanies.Fields(1).Name = "CompanyID"
            HubspotCompanies.Fields(1).Type = adWChar
            HubspotCompanies.Fields(1).Len = 50
            ' hs_lastmodifieddate is stored as 50-character text, not with the date type code 7
            ' used elsewhere in this file.
            HubspotCompanies.Fields(2).Name = "hs_lastmodifieddate"
            HubspotCompanies.Fields(2).Type = adWChar
            HubspotCompanies.Fields(2).Len = 50
            HubspotCompanies.Fields(3).Name = "adrname"
            HubspotCompanies.Fields(3).Type = adWChar
            HubspotCompanies.Fields(3).Len = 50
            HubspotCompanies.Fields(4).Name = "adrshon"
            HubspotCompanies.Fields(4).Type = adWChar
            HubspotCompanies.Fields(4).Len = 50
            HubspotCompanies.Fields(5).Name = "adremail"
            HubspotCompanies.Fields(5).Type = adWChar
            HubspotCompanies.Fields(5).Len = 50
            HubspotCompanies.Fields(6).Name = "adrplace"
            HubspotCompanies.Fields(6).Type = adWChar
            HubspotCompanies.Fields(6).Len = 50
            HubspotCompanies.Fields(7).Name = "adrcount"
            HubspotCompanies.Fields(7).Type = adWChar
            HubspotCompanies.Fields(7).Len = 50
            HubspotCompanies.Fields(8).Name = "adrphone"
            HubspotCompanies.Fields(8).Type = adWChar
            HubspotCompanies.Fields(8).Len = 50
            HubspotCompanies.Fields(9).Name = "adrzipc"
            HubspotCompanies.Fields(9).Type = adWChar
            HubspotCompanies.Fields(9).Len = 50
            HubspotCompanies.Fields(10).Name = "adrarea"
            HubspotCompanies.Fields(10).Type = adWChar
            HubspotCompanies.Fields(10).Len = 50
            HubspotCompanies.Fields(11).Name = "adraddr1"
            HubspotCompanies.Fields(11).Type = adWChar
            HubspotCompanies.Fields(11).Len = 50
            HubspotCompanies.Fields(12).Name = "adraddr2"
            HubspotCompanies.Fields(12).Type = adWChar
            HubspotCompanies.Fields(12).Len = 50
            HubspotCompanies.Fields(13).Name = "adrwebsite"
            HubspotCompanies.Fields(13).Type = adWChar
            HubspotCompanies.Fields(13).Len = 50
            ' The index keeps the name PrimaryKey while its PrimaryKey flag is False, so Adrnum is
            ' declared only as an ordinary indexed column.
            HubspotCompanies.Indexes(0).Name = "PrimaryKey"
            HubspotCompanies.Indexes(0).Fields(0).Name = "Adrnum"
            HubspotCompanies.Indexes(0).PrimaryKey = False
            HubspotCompanies.SetDefault = False
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Lays out HubspotContacts as Acokey and Aconum, both type code 3, plus a 50-character
    ''' ContactVID. An exception skips the remaining assignments and is discarded by the empty
    ''' Catch.
    ''' </summary>
    Private Sub MakeHubspotContacts()
        Try
            ReDim HubspotContacts.Fields(2)
            ReDim HubspotContacts.Indexes(0)
            ReDim HubspotContacts.Indexes(0).Fields(0)
            ' As in MakeHubspotCompanies, BitDefault gets one element that is not filled here.
            ReDim HubspotContacts.BitDefault(0)
            HubspotContacts.Name = "HubspotContacts"
            HubspotContacts.Fields(0).Name = "Acokey"
            HubspotContacts.Fields(0).Type = 3
            HubspotContacts.Fields(1).Name = "ContactVID"
            HubspotContacts.Fields(1).Type = adWChar
            HubspotContacts.Fields(1).Len = 50
            HubspotContacts.Fields(2).Name = "Aconum"
            HubspotContacts.Fields(2).Type = 3
            HubspotContacts.Indexes(0).Name = "PrimaryKey"
            HubspotContacts.Indexes(0).Fields(0).Name = "Acokey"
            ' Like the Hubspot companies index, this index is named PrimaryKey but has its flag
            ' set to False on Acokey.
            HubspotContacts.Indexes(0).PrimaryKey = False
            HubspotContacts.SetDefault = False
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Lays out HubspotTickets with four columns: an OpenItem number, a 150-character OITitle, and
    ''' 50-character objectId and hs_lastmodifieddate text. Errors end the method through the empty
    ''' Catch.
    ''' </summary>
    Private Sub MakeHubspotTickets()
        Try
            ' Fields(3) yields four slots, indexes 0 to 3.
            ReDim HubspotTickets.Fields(3)
            ReDim HubspotTickets.Indexes(0)
            ReDim HubspotTickets.Indexes(0).Fields(0)
            ReDim HubspotTickets.BitDefault(0)
            HubspotTickets.Name = "HubspotTickets"
            HubspotTickets.Fields(0).Name = "OpenItem"
            HubspotTickets.Fields(0).Type = 3
            HubspotTickets.Fields(1).Name = "OITitle"
            HubspotTickets.Fields(1).Type = adWChar
            HubspotTickets.Fields(1).Len = 150
            HubspotTickets.Fields(2).Name = "objectId"
            HubspotTickets.Fields(2).Type = adWChar
            HubspotTickets.Fields(2).Len = 50
            HubspotTickets.Fields(3).Name = "hs_lastmodifieddate"
            HubspotTickets.Fields(3).Type = adWChar
            HubspotTickets.Fields(3).Len = 50

            ' OpenItem is indexed, but with PrimaryKey False it is not declared unique.
            HubspotTickets.Indexes(0).Name = "PrimaryKey"
            HubspotTickets.Indexes(0).Fields(0).Name = "OpenItem"
            HubspotTickets.Indexes(0).PrimaryKey = False
            HubspotTickets.SetDefault = False
        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Lays out MLA011 as an Nr primary key with AuotoInc set and two type-3 columns, LinkAdrnum
    ''' and MainAdrnum, so each row pairs two address numbers under its own generated Nr.
    ''' </summary>
    Private Sub MakeMLA011()
        'UPGRADE_TODO: "On Error Resume Next" kann zu unvorhersehbaren Ergebnissen führen.
        On Error Resume Next

        ReDim MLA011.Fields(2)
        ReDim MLA011.Indexes(0)
        ReDim MLA011.Indexes(0).Fields(0)
        MLA011.Name = "MLA011"
        MLA011.Fields(0).Name = "Nr"
        MLA011.Fields(0).Type = 3
        MLA011.Fields(0).AuotoInc = True
        MLA011.Fields(1).Name = "LinkAdrnum"
        MLA011.Fields(1).Type = 3
        MLA011.Fields(2).Name = "MainAdrnum"
        MLA011.Fields(2).Type = 3
        MLA011.Indexes(0).Name = "PrimaryKey"
        MLA011.Indexes(0).Fields(0).Name = "Nr"
        ' Nr is the only primary-key column, so rows with the same LinkAdrnum and MainAdrnum pair
        ' are still told apart by Nr.
        MLA011.Indexes(0).PrimaryKey = True
        MLA011.SetDefault = False
    End Sub

End Class

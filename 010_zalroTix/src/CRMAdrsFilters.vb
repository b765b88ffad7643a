' Stores a large set of filter, display, sorting, schedule and campaign values in private fields,
' each exposed through a read/write property. No member filters, queries, validates or converts
' anything. Beside the working criteria sits a parallel OLD set that nothing in the class fills
' automatically: a caller copies values across and compares or restores them itself. ClearValues
' is the only method besides the property accessors. It blanks the working and OLD criteria,
' zeroes the option and source numbers and restores Parent and Child, while much other state
' survives it. No call order is required, since every property can be read before it is set.
Option Strict Off
Option Explicit On

''' <summary>
''' There is no constructor logic. A new instance starts with every String field as Nothing, numeric
''' fields at 0, Booleans False except bParent and bChild, and DatePlan1 at Date.MinValue.
''' ClearValues turns many of those Nothing strings into empty strings. VB's = operator treats
''' Nothing and "" as equal, but instance members such as .Length or .Trim() on a Nothing string
''' throw NullReferenceException. Code reading a property from a fresh instance should therefore not
''' assume a non-null string.
''' </summary>
Public Class CRMAdrsFilters

    ''' <summary>
    ''' Working values of the current criteria. Every field in this block down to sWebsite has a
    ''' same-typed OLD twin in the next block; sSort has none. ClearValues blanks all of them except
    ''' sMembership, which keeps whatever was last assigned.
    ''' </summary>
    Private sSHName As String
    Private sName As String
    Private sLastName As String
    Private sZipCode As String
    Private sPlace As String
    Private sAdrsNr As String
    Private sSearch As String
    Private sKeyword As String
    Private sMembership As String
    Private sTempFilter As String
    ''' <summary>
    ''' Integer sort selector exposed as SortOrder. It is separate from the String sSort exposed as
    ''' Sort and from sSorting exposed as Sorting, so setting one of the three never changes the
    ''' others.
    ''' </summary>
    Private lSort As Integer
    Private sAdrs1 As String
    Private sAdrs2 As String
    Private sAdrs3 As String
    Private sAdrs4 As String
    Private sEmail As String
    Private sWebsite As String
    ''' <summary>
    ''' Free-text value behind the Sort property. It has no OLD twin, so a before/after comparison
    ''' of OLD against current values cannot see a change here unless the caller keeps its own copy.
    ''' </summary>
    Private sSort As String

    ''' <summary>
    ''' Snapshot slots for the criteria above. Nothing in this class copies between the two sets.
    ''' OLD values change only through the ...OLD and ...Old properties or through ClearValues, so
    ''' any comparison or restore has to be done field by field by the caller.
    ''' </summary>
    Private sOLDSHName As String
    Private sOLDName As String
    Private sOLDLastName As String
    Private sOLDZipCode As String
    Private sOLDPlace As String
    Private sOLDAdrsNr As String
    Private sOLDSearch As String
    Private sOLDKeyword As String
    Private sOLDMembership As String
    Private sOLDTempFilter As String
    ''' <summary>
    ''' Integer twin of lSort, exposed as SortOrderOLD and set to 0 by ClearValues, the same value
    ''' it holds on a new instance.
    ''' </summary>
    Private lOLDSort As Integer
    Private sOLDAdrs1 As String
    Private sOLDAdrs2 As String
    Private sOLDAdrs3 As String
    Private sOLDAdrs4 As String
    Private sOLDEmail As String
    Private sOLDWebsite As String

    ''' <summary>
    ''' Short despite the l prefix, exposed as SourceForm. ClearValues resets it to 0 together with
    ''' nUseForm, nOptionAdrs and nOptionCon, so a caller sees 0 both on a fresh object and straight
    ''' after a clear.
    ''' </summary>
    Private lSource As Short
    Private nUseForm As Short
    ''' <summary>
    ''' Exposed as AndB. With bOR1 and AdrsbOR1 below there are three combine flags, and none is
    ''' derived from another, so setting AndB to True leaves bOR and AdrsbOR unchanged. ClearValues
    ''' resets only this one to False.
    ''' </summary>
    Private bAnd As Boolean
    Private bDuplicates As Boolean
    Private sFormText As String
    Private nOptionAdrs As Short
    Private nOptionCon As Short

    ''' <summary>
    ''' Backing flag of the FilterClose property, not of a property named Used. Search for
    ''' FilterClose when tracing who sets or reads it.
    ''' </summary>
    Private bUsed As Boolean

    ''' <summary>
    ''' These two, like Aconum, Acokey and the row-index fields below, survive ClearValues; only an
    ''' explicit property assignment changes them.
    ''' </summary>
    Private sTAPIAddress As String
    Private sTAPINumber As String

    Private sAconum As String
    Private sAcokey As String
    Private sRowIndexCon As String
    Private sRowIndexAdr As String
    Private sSearchAdrs As String
    ''' <summary>
    ''' Exposed as Set5000. It is False on a new instance and ClearValues does not touch it, so once
    ''' set it stays set until assigned again.
    ''' </summary>
    Private bSet5000 As Boolean
    ''' <summary>
    ''' Exposed as MembershipWO. ClearValues leaves this field alone but blanks its OLD twin
    ''' sOLDMembershipWO. Example: after MembershipWO = "A" and MembershipWOOLD = "A", a clear
    ''' leaves MembershipWO = "A" and MembershipWOOLD = "".
    ''' </summary>
    Private sMembershipWO As String
    Private sOLDMembershipWO As String
    ''' <summary>
    ''' Behind the Sorting property and kept across ClearValues.
    ''' </summary>
    Private sSorting As String
    ''' <summary>
    ''' Behind MembershipType and MembershipTypeWO: the property names say Membership while the
    ''' fields say Member. Both are blanked in the default-setting block of ClearValues, unlike
    ''' sMembership and sMembershipWO.
    ''' </summary>
    Private sMemberType As String
    Private sMemberTypeWO As String
    ''' <summary>
    ''' Behind Nr; Integer, starts at 0 and is kept across ClearValues.
    ''' </summary>
    Private nNr As Integer
    ''' <summary>
    ''' Behind the sCampaignW1 and sCampaignWO1 properties. Here the 1 suffix sits on the property
    ''' name, the reverse of the pattern used elsewhere in this class. So sCampaignW is the field,
    ''' not a property, and neither is reset by ClearValues.
    ''' </summary>
    Private sCampaignW As String
    Private sCampaignWO As String
    ''' <summary>
    ''' Date is a value type, so this starts at Date.MinValue rather than Nothing, and ClearValues
    ''' leaves it unchanged.
    ''' </summary>
    Private DatePlan1 As Date

    ''' <summary>
    ''' From here on most fields carry a trailing 1 or a different prefix from their property, for
    ''' example sRank1 behind sRank and sAnswer1 behind sAnswer. Outside the class the property is
    ''' the only way in.
    ''' </summary>
    Private sRank1 As String
    ''' <summary>
    ''' Field0 to Field10 are blanked by ClearValues. sField11, declared further down, is not, so
    ''' after a clear Field0 to Field10 read "" while Field11 keeps its last value.
    ''' </summary>
    Private sField0 As String
    Private sField1 As String
    Private sField2 As String
    Private sField3 As String
    Private sField4 As String
    Private sField5 As String
    Private sField6 As String
    Private sField7 As String
    Private sField8 As String
    Private sField9 As String
    Private sField10 As String
    ''' <summary>
    ''' These are the only Booleans initialised to True. ClearValues sets them back to True, so
    ''' Parent and Child hold the same defaults on a new instance and after a clear.
    ''' </summary>
    Private bParent As Boolean = True
    Private bChild As Boolean = True
    Private sAnswer1 As String
    Private sCusDeladnum1 As String
    Private sCuscorradnum1 As String
    ''' <summary>
    ''' Behind nAddressCount. Any Integer is accepted, including 0 and negatives, and it is kept
    ''' across ClearValues.
    ''' </summary>
    Private nAddressCount1 As Integer
    ''' <summary>
    ''' Four strings behind sTableA to sTableD; none is reset by ClearValues.
    ''' </summary>
    Private sTableA1 As String
    Private sTableB1 As String
    Private sTableC1 As String
    Private sTableD1 As String
    ''' <summary>
    ''' Behind the sComment1 to sComment4 properties. These are different fields from those behind
    ''' Comment1 to Comment4, which map to sCommentAco1 to sCommentAco4.
    ''' </summary>
    Private sCommentA1 As String
    Private sCommentA2 As String
    Private sCommentA3 As String
    Private sCommentA4 As String
    Private sAdrNr1 As String
    Private sOrdNr1 As String
    Private sColor1 As String
    ''' <summary>
    ''' Behind FieldName0 (capital N) and Fieldname1 to Fieldname10. VB names are case-insensitive,
    ''' so callers may spell either way. Unlike sField0 to sField10, these keep their values through
    ''' ClearValues.
    ''' </summary>
    Private sFieldname0 As String
    Private sFieldname1 As String
    Private sFieldname2 As String
    Private sFieldname3 As String
    Private sFieldname4 As String
    Private sFieldname5 As String
    Private sFieldname6 As String
    Private sFieldname7 As String
    Private sFieldname8 As String
    Private sFieldname9 As String
    Private sFieldname10 As String
    ''' <summary>
    ''' Integer behind SortSched. lSortingSched on the next line is a String behind SortingSched
    ''' despite its l prefix. The same Integer/String pairing repeats for lSortCam and lSortingCam.
    ''' </summary>
    Private lSortSched As Integer
    Private lSortingSched As String
    ''' <summary>
    ''' Plain instance field behind g_sTable. Despite the g_ prefix it is not Shared, so each object
    ''' has its own copy.
    ''' </summary>
    Private g_sTable1 As String

    Private lSortCam As Integer
    Private lSortingCam As String

    'Aconum
    Private sFieldAco0 As String
    ''' <summary>
    ''' With sFieldAco0 above, these eleven values sit behind FieldAco0 to FieldAco10 and survive
    ''' ClearValues.
    ''' </summary>
    Private sFieldAco1 As String
    Private sFieldAco2 As String
    Private sFieldAco3 As String
    Private sFieldAco4 As String
    Private sFieldAco5 As String
    Private sFieldAco6 As String
    Private sFieldAco7 As String
    Private sFieldAco8 As String
    Private sFieldAco9 As String
    Private sFieldAco10 As String
    ''' <summary>
    ''' Behind Title, Firstname and Position. They and the Aco comment, email and website fields
    ''' below are kept across ClearValues.
    ''' </summary>
    Private sTitle As String
    Private sFirstname As String
    Private sPosition As String
    Private sCommentAco1 As String
    Private sCommentAco2 As String
    Private sCommentAco3 As String
    Private sCommentAco4 As String
    ''' <summary>
    ''' Separate from sEmail and sWebsite behind Email and Website. ClearValues blanks those two,
    ''' while EmailAco and WebsiteAco keep their values.
    ''' </summary>
    Private sEmailAco As String
    Private sWebsiteAco As String

    ''' <summary>
    ''' Behind bOR. It is False on a new instance and ClearValues does not reset it, so a True set
    ''' once stays True until it is assigned again.
    ''' </summary>
    Private bOR1 As Boolean
    ''' <summary>
    ''' Behind sInactive. It is a String, not a Boolean, so no True/False conversion takes place
    ''' here.
    ''' </summary>
    Private sInactive1 As String
    Private bWOSchedule1 As Boolean
    ''' <summary>
    ''' Behind RowindexOrd (lower-case i), a value distinct from RowIndexCon and RowIndexAdr.
    ''' </summary>
    Private sRowindexOrd As String

    Private sField11 As String
    ''' <summary>
    ''' Behind Comm1, not AdrsComm1; AdrsComm1 maps to AdrsComm11 further down.
    ''' </summary>
    Private sAdrComm1 As String
    Private sObjnum1 As String
    Private sCommentsLookup1 As String
    ''' <summary>
    ''' A second, independent set of address criteria with Adrs prefixes. None of these fields is
    ''' linked to ShortName, Name, ZipCode or the other working criteria, none has an OLD twin, and
    ''' ClearValues resets none of them.
    ''' </summary>
    Private AdrsShortname1 As String
    Private AdrsName1 As String
    Private AdrsZipCode1 As String
    Private AdrsPlace1 As String
    Private AdrsAddressNr1 As String
    Private AdrsEmail1 As String
    Private AdrsWebsite1 As String
    Private AdrsAddress11 As String
    Private AdrsAddress21 As String
    Private AdrsAddress31 As String
    Private AdrsAddress41 As String
    Private AdrsSearchAdrs1 As String
    Private AdrsComm11 As String
    Private AdrsbOR1 As Boolean
    Private AdrsbWOSchedule1 As Boolean
    ''' <summary>
    ''' Behind AdrsField0 to AdrsField11. The doubled s appears only in the field names; the
    ''' properties use a single s.
    ''' </summary>
    Private AdrssField0 As String
    Private AdrssField1 As String
    Private AdrssField2 As String
    Private AdrssField3 As String
    Private AdrssField4 As String
    Private AdrssField5 As String
    Private AdrssField6 As String
    Private AdrssField7 As String
    Private AdrssField8 As String
    Private AdrssField9 As String
    Private AdrssField10 As String
    Private AdrssField11 As String
    ''' <summary>
    ''' For these five the property names keep the doubled s: AdrssCusDeladnum, AdrssCuscorradnum,
    ''' AdrssObjnum, AdrssCommentsLookup and AdrssInactive.
    ''' </summary>
    Private AdrssCusDeladnum1 As String
    Private AdrssCuscorradnum1 As String
    Private AdrssObjnum1 As String
    Private AdrssCommentsLookup1 As String
    Private AdrssInactive1 As String
    ''' <summary>
    ''' Schedule values behind sSchedule, sScheduleDate, sSchedField, bSchedule and sScheduleType,
    ''' all kept across ClearValues.
    ''' </summary>
    Private sSchedule1 As String
    Private sScheduleDate1 As String
    Private sSchedField1 As String
    Private bSchedule1 As Boolean
    Private sScheduleType1 As String
    ''' <summary>
    ''' Behind bMainFilter; False until a caller sets it.
    ''' </summary>
    Private bMainFilter1 As Boolean
    Private AdrItemgroup1 As String
    Private AdrOrdBranchSales1 As String
    Private sTransStatus1 As String

    ''' <summary>
    ''' Every property in this class follows the same pattern. The getter assigns the field to the
    ''' property name, which in VB sets the return value. The setter stores the incoming value
    ''' unchanged, with no validation, trimming or change notification.
    ''' </summary>
    Public Property sTransStatus() As String
        Get
            sTransStatus = sTransStatus1
        End Get
        Set(value As String)
            sTransStatus1 = value
        End Set
    End Property

    Public Property AdrOrdBranchSales() As String
        Get
            AdrOrdBranchSales = AdrOrdBranchSales1
        End Get
        Set(value As String)
            AdrOrdBranchSales1 = value
        End Set
    End Property

    Public Property AdrItemgroup() As String
        Get
            AdrItemgroup = AdrItemgroup1
        End Get
        Set(value As String)
            AdrItemgroup1 = value
        End Set
    End Property

    Public Property bMainFilter() As Boolean
        Get
            bMainFilter = bMainFilter1
        End Get
        Set(value As Boolean)
            bMainFilter1 = value
        End Set
    End Property

    Public Property sScheduleType() As String
        Get
            sScheduleType = sScheduleType1
        End Get
        Set(value As String)
            sScheduleType1 = value
        End Set
    End Property


    Public Property bSchedule() As Boolean
        Get
            bSchedule = bSchedule1
        End Get
        Set(value As Boolean)
            bSchedule1 = value
        End Set
    End Property


    Public Property sSchedField() As String
        Get
            sSchedField = sSchedField1
        End Get
        Set(value As String)
            sSchedField1 = value
        End Set
    End Property


    ''' <summary>
    ''' Text in, text out. An unparseable or empty date string is stored without complaint, and a
    ''' caller that needs a Date must parse the value itself.
    ''' </summary>
    Public Property sScheduleDate() As String
        Get
            sScheduleDate = sScheduleDate1
        End Get
        Set(value As String)
            sScheduleDate1 = value
        End Set
    End Property

    Public Property sSchedule() As String
        Get
            sSchedule = sSchedule1
        End Get
        Set(value As String)
            sSchedule1 = value
        End Set
    End Property

    Public Property AdrssInactive() As String
        Get
            AdrssInactive = AdrssInactive1
        End Get
        Set(value As String)
            AdrssInactive1 = value
        End Set
    End Property

    Public Property AdrssCommentsLookup() As String
        Get
            AdrssCommentsLookup = AdrssCommentsLookup1
        End Get
        Set(value As String)
            AdrssCommentsLookup1 = value
        End Set
    End Property

    Public Property AdrssObjnum() As String
        Get
            AdrssObjnum = AdrssObjnum1
        End Get
        Set(value As String)
            AdrssObjnum1 = value
        End Set
    End Property

    Public Property AdrssCuscorradnum() As String
        Get
            AdrssCuscorradnum = AdrssCuscorradnum1
        End Get
        Set(value As String)
            AdrssCuscorradnum1 = value
        End Set
    End Property

    Public Property AdrssCusDeladnum() As String
        Get
            AdrssCusDeladnum = AdrssCusDeladnum1
        End Get
        Set(value As String)
            AdrssCusDeladnum1 = value
        End Set
    End Property

    ''' <summary>
    ''' The property name drops one s from its field AdrssField11. The same offset holds for
    ''' AdrsField10 down to AdrsField0 below, which run in descending order.
    ''' </summary>
    Public Property AdrsField11() As String
        Get
            AdrsField11 = AdrssField11
        End Get
        Set(value As String)
            AdrssField11 = value
        End Set
    End Property

    Public Property AdrsField10() As String
        Get
            AdrsField10 = AdrssField10
        End Get
        Set(value As String)
            AdrssField10 = value
        End Set
    End Property

    Public Property AdrsField9() As String
        Get
            AdrsField9 = AdrssField9
        End Get
        Set(value As String)
            AdrssField9 = value
        End Set
    End Property

    Public Property AdrsField8() As String
        Get
            AdrsField8 = AdrssField8
        End Get
        Set(value As String)
            AdrssField8 = value
        End Set
    End Property

    Public Property AdrsField7() As String
        Get
            AdrsField7 = AdrssField7
        End Get
        Set(value As String)
            AdrssField7 = value
        End Set
    End Property

    Public Property AdrsField6() As String
        Get
            AdrsField6 = AdrssField6
        End Get
        Set(value As String)
            AdrssField6 = value
        End Set
    End Property

    Public Property AdrsField5() As String
        Get
            AdrsField5 = AdrssField5
        End Get
        Set(value As String)
            AdrssField5 = value
        End Set
    End Property

    Public Property AdrsField4() As String
        Get
            AdrsField4 = AdrssField4
        End Get
        Set(value As String)
            AdrssField4 = value
        End Set
    End Property

    Public Property AdrsField3() As String
        Get
            AdrsField3 = AdrssField3
        End Get
        Set(value As String)
            AdrssField3 = value
        End Set
    End Property

    Public Property AdrsField2() As String
        Get
            AdrsField2 = AdrssField2
        End Get
        Set(value As String)
            AdrssField2 = value
        End Set
    End Property

    Public Property AdrsField1() As String
        Get
            AdrsField1 = AdrssField1
        End Get
        Set(value As String)
            AdrssField1 = value
        End Set
    End Property

    Public Property AdrsField0() As String
        Get
            AdrsField0 = AdrssField0
        End Get
        Set(value As String)
            AdrssField0 = value
        End Set
    End Property

    Public Property AdrsbWOSchedule() As Boolean
        Get
            AdrsbWOSchedule = AdrsbWOSchedule1
        End Get
        Set(value As Boolean)
            AdrsbWOSchedule1 = value
        End Set
    End Property

    ''' <summary>
    ''' Independent of bOR and AndB; assigning one of the three leaves the others as they were.
    ''' </summary>
    Public Property AdrsbOR() As Boolean
        Get
            AdrsbOR = AdrsbOR1
        End Get
        Set(value As Boolean)
            AdrsbOR1 = value
        End Set
    End Property

    ''' <summary>
    ''' Maps to AdrsComm11, whereas Comm1 further down maps to sAdrComm1; the two are unrelated
    ''' values.
    ''' </summary>
    Public Property AdrsComm1() As String
        Get
            AdrsComm1 = AdrsComm11
        End Get
        Set(value As String)
            AdrsComm11 = value
        End Set
    End Property

    Public Property AdrsSearchAdrs() As String
        Get
            AdrsSearchAdrs = AdrsSearchAdrs1
        End Get
        Set(value As String)
            AdrsSearchAdrs1 = value
        End Set
    End Property

    Public Property AdrsAddress4() As String
        Get
            AdrsAddress4 = AdrsAddress41
        End Get
        Set(value As String)
            AdrsAddress41 = value
        End Set
    End Property

    Public Property AdrsAddress3() As String
        Get
            AdrsAddress3 = AdrsAddress31
        End Get
        Set(value As String)
            AdrsAddress31 = value
        End Set
    End Property

    Public Property AdrsAddress2() As String
        Get
            AdrsAddress2 = AdrsAddress21
        End Get
        Set(value As String)
            AdrsAddress21 = value
        End Set
    End Property

    Public Property AdrsAddress1() As String
        Get
            AdrsAddress1 = AdrsAddress11
        End Get
        Set(value As String)
            AdrsAddress11 = value
        End Set
    End Property

    Public Property AdrsWebsite() As String
        Get
            AdrsWebsite = AdrsWebsite1
        End Get
        Set(value As String)
            AdrsWebsite1 = value
        End Set
    End Property

    Public Property AdrsEmail() As String
        Get
            AdrsEmail = AdrsEmail1
        End Get
        Set(value As String)
            AdrsEmail1 = value
        End Set
    End Property

    Public Property AdrsAddressNr() As String
        Get
            AdrsAddressNr = AdrsAddressNr1
        End Get
        Set(value As String)
            AdrsAddressNr1 = value
        End Set
    End Property

    Public Property AdrsPlace() As String
        Get
            AdrsPlace = AdrsPlace1
        End Get
        Set(value As String)
            AdrsPlace1 = value
        End Set
    End Property

    Public Property AdrsZipCode() As String
        Get
            AdrsZipCode = AdrsZipCode1
        End Get
        Set(value As String)
            AdrsZipCode1 = value
        End Set
    End Property

    Public Property AdrsName() As String
        Get
            AdrsName = AdrsName1
        End Get
        Set(value As String)
            AdrsName1 = value
        End Set
    End Property

    Public Property AdrsShortname() As String
        Get
            AdrsShortname = AdrsShortname1
        End Get
        Set(value As String)
            AdrsShortname1 = value
        End Set
    End Property

    Public Property sCommentsLookup() As String
        Get
            sCommentsLookup = sCommentsLookup1
        End Get
        Set(value As String)
            sCommentsLookup1 = value
        End Set
    End Property

    Public Property sObjnum() As String
        Get
            sObjnum = sObjnum1
        End Get
        Set(value As String)
            sObjnum1 = value
        End Set
    End Property

    Public Property Comm1() As String
        Get
            Comm1 = sAdrComm1
        End Get
        Set(value As String)
            sAdrComm1 = value
        End Set
    End Property

    ''' <summary>
    ''' Unlike Field0 to Field10, not cleared by ClearValues.
    ''' </summary>
    Public Property Field11() As String
        Get
            Field11 = sField11
        End Get
        Set(value As String)
            sField11 = value
        End Set
    End Property

    Public Property RowindexOrd() As String
        Get
            RowindexOrd = sRowindexOrd
        End Get
        Set(value As String)
            sRowindexOrd = value
        End Set
    End Property

    Public Property bWOSchedule() As Boolean
        Get
            bWOSchedule = bWOSchedule1
        End Get
        Set(value As Boolean)
            bWOSchedule1 = value
        End Set
    End Property

    Public Property sInactive() As String
        Get
            sInactive = sInactive1
        End Get
        Set(value As String)
            sInactive1 = value
        End Set
    End Property

    Public Property bOR() As Boolean
        Get
            bOR = bOR1
        End Get
        Set(value As Boolean)
            bOR1 = value
        End Set
    End Property

    ''' <summary>
    ''' WebsiteAco and EmailAco read and write their own fields, not sWebsite and sEmail.
    ''' </summary>
    Public Property WebsiteAco() As String
        Get
            WebsiteAco = sWebsiteAco
        End Get
        Set(value As String)
            sWebsiteAco = value
        End Set
    End Property

    Public Property EmailAco() As String
        Get
            EmailAco = sEmailAco
        End Get
        Set(value As String)
            sEmailAco = value
        End Set
    End Property

    ''' <summary>
    ''' Comment1 to Comment4 read and write sCommentAco1 to sCommentAco4. The similarly named
    ''' sComment1 to sComment4 properties use sCommentA1 to sCommentA4.
    ''' </summary>
    Public Property Comment4() As String
        Get
            Comment4 = sCommentAco4
        End Get
        Set(value As String)
            sCommentAco4 = value
        End Set
    End Property

    Public Property Comment3() As String
        Get
            Comment3 = sCommentAco3
        End Get
        Set(value As String)
            sCommentAco3 = value
        End Set
    End Property

    Public Property Comment2() As String
        Get
            Comment2 = sCommentAco2
        End Get
        Set(value As String)
            sCommentAco2 = value
        End Set
    End Property

    Public Property Comment1() As String
        Get
            Comment1 = sCommentAco1
        End Get
        Set(value As String)
            sCommentAco1 = value
        End Set
    End Property

    Public Property Position() As String
        Get
            Position = sPosition
        End Get
        Set(value As String)
            sPosition = value
        End Set
    End Property

    Public Property Firstname() As String
        Get
            Firstname = sFirstname
        End Get
        Set(value As String)
            sFirstname = value
        End Set
    End Property

    Public Property Title() As String
        Get
            Title = sTitle
        End Get
        Set(value As String)
            sTitle = value
        End Set
    End Property

    Public Property FieldAco10() As String
        Get
            FieldAco10 = sFieldAco10
        End Get
        Set(value As String)
            sFieldAco10 = value
        End Set
    End Property

    Public Property FieldAco9() As String
        Get
            FieldAco9 = sFieldAco9
        End Get
        Set(value As String)
            sFieldAco9 = value
        End Set
    End Property

    Public Property FieldAco8() As String
        Get
            FieldAco8 = sFieldAco8
        End Get
        Set(value As String)
            sFieldAco8 = value
        End Set
    End Property

    Public Property FieldAco7() As String
        Get
            FieldAco7 = sFieldAco7
        End Get
        Set(value As String)
            sFieldAco7 = value
        End Set
    End Property

    Public Property FieldAco6() As String
        Get
            FieldAco6 = sFieldAco6
        End Get
        Set(value As String)
            sFieldAco6 = value
        End Set
    End Property

    Public Property FieldAco5() As String
        Get
            FieldAco5 = sFieldAco5
        End Get
        Set(value As String)
            sFieldAco5 = value
        End Set
    End Property

    Public Property FieldAco4() As String
        Get
            FieldAco4 = sFieldAco4
        End Get
        Set(value As String)
            sFieldAco4 = value
        End Set
    End Property

    Public Property FieldAco3() As String
        Get
            FieldAco3 = sFieldAco3
        End Get
        Set(value As String)
            sFieldAco3 = value
        End Set
    End Property

    Public Property FieldAco2() As String
        Get
            FieldAco2 = sFieldAco2
        End Get
        Set(value As String)
            sFieldAco2 = value
        End Set
    End Property

    Public Property FieldAco1() As String
        Get
            FieldAco1 = sFieldAco1
        End Get
        Set(value As String)
            sFieldAco1 = value
        End Set
    End Property

    Public Property FieldAco0() As String
        Get
            FieldAco0 = sFieldAco0
        End Get
        Set(value As String)
            sFieldAco0 = value
        End Set
    End Property

    ''' <summary>
    ''' String value held in lSortingCam; it pairs with the Integer SortCam.
    ''' </summary>
    Public Property SortingCam() As String
        Get
            SortingCam = lSortingCam
        End Get
        Set(value As String)
            lSortingCam = value
        End Set
    End Property

    Public Property SortCam() As Integer
        Get
            SortCam = lSortCam
        End Get
        Set(value As Integer)
            lSortCam = value
        End Set
    End Property

    ''' <summary>
    ''' The explicit ByVal on this setter behaves the same as the implicit ByVal the other setters
    ''' use.
    ''' </summary>
    Public Property g_sTable() As String
        Get
            g_sTable = g_sTable1
        End Get
        Set(ByVal Value As String)
            g_sTable1 = Value
        End Set
    End Property

    Public Property SortingSched() As String
        Get
            SortingSched = lSortingSched
        End Get
        Set(value As String)
            lSortingSched = value
        End Set
    End Property

    Public Property SortSched() As Integer
        Get
            SortSched = lSortSched
        End Get
        Set(value As Integer)
            lSortSched = value
        End Set
    End Property

    Public Property Fieldname10() As String
        Get
            Fieldname10 = sFieldname10
        End Get
        Set(value As String)
            sFieldname10 = value
        End Set
    End Property

    Public Property Fieldname9() As String
        Get
            Fieldname9 = sFieldname9
        End Get
        Set(value As String)
            sFieldname9 = value
        End Set
    End Property

    Public Property Fieldname8() As String
        Get
            Fieldname8 = sFieldname8
        End Get
        Set(value As String)
            sFieldname8 = value
        End Set
    End Property

    Public Property Fieldname7() As String
        Get
            Fieldname7 = sFieldname7
        End Get
        Set(value As String)
            sFieldname7 = value
        End Set
    End Property

    Public Property Fieldname6() As String
        Get
            Fieldname6 = sFieldname6
        End Get
        Set(value As String)
            sFieldname6 = value
        End Set
    End Property

    Public Property Fieldname5() As String
        Get
            Fieldname5 = sFieldname5
        End Get
        Set(value As String)
            sFieldname5 = value
        End Set
    End Property

    Public Property Fieldname4() As String
        Get
            Fieldname4 = sFieldname4
        End Get
        Set(value As String)
            sFieldname4 = value
        End Set
    End Property

    Public Property Fieldname3() As String
        Get
            Fieldname3 = sFieldname3
        End Get
        Set(value As String)
            sFieldname3 = value
        End Set
    End Property

    Public Property Fieldname2() As String
        Get
            Fieldname2 = sFieldname2
        End Get
        Set(value As String)
            sFieldname2 = value
        End Set
    End Property

    Public Property Fieldname1() As String
        Get
            Fieldname1 = sFieldname1
        End Get
        Set(value As String)
            sFieldname1 = value
        End Set
    End Property

    ''' <summary>
    ''' Capital N in the property name only; the field is sFieldname0, and callers may use either
    ''' casing.
    ''' </summary>
    Public Property FieldName0() As String
        Get
            FieldName0 = sFieldname0
        End Get
        Set(value As String)
            sFieldname0 = value
        End Set
    End Property

    Public Property sColor() As String
        Get
            sColor = sColor1
        End Get
        Set(value As String)
            sColor1 = value
        End Set
    End Property

    Public Property sOrdNr() As String
        Get
            sOrdNr = sOrdNr1
        End Get
        Set(value As String)
            sOrdNr1 = value
        End Set
    End Property

    Public Property sAdrNr() As String
        Get
            sAdrNr = sAdrNr1
        End Get
        Set(value As String)
            sAdrNr1 = value
        End Set
    End Property

    Public Property sComment4() As String
        Get
            sComment4 = sCommentA4
        End Get
        Set(value As String)
            sCommentA4 = value
        End Set
    End Property

    Public Property sComment3() As String
        Get
            sComment3 = sCommentA3
        End Get
        Set(value As String)
            sCommentA3 = value
        End Set
    End Property

    Public Property sComment2() As String
        Get
            sComment2 = sCommentA2
        End Get
        Set(value As String)
            sCommentA2 = value
        End Set
    End Property

    Public Property sComment1() As String
        Get
            sComment1 = sCommentA1
        End Get
        Set(value As String)
            sCommentA1 = value
        End Set
    End Property

    Public Property sTableD() As String
        Get
            sTableD = sTableD1
        End Get
        Set(value As String)
            sTableD1 = value
        End Set
    End Property

    Public Property sTableC() As String
        Get
            sTableC = sTableC1
        End Get
        Set(value As String)
            sTableC1 = value
        End Set
    End Property

    Public Property sTableB() As String
        Get
            sTableB = sTableB1
        End Get
        Set(value As String)
            sTableB1 = value
        End Set
    End Property

    Public Property sTableA() As String
        Get
            sTableA = sTableA1
        End Get
        Set(value As String)
            sTableA1 = value
        End Set
    End Property

    ''' <summary>
    ''' The count is stored as given; nothing here checks it against any list of addresses.
    ''' </summary>
    Public Property nAddressCount() As Integer
        Get
            nAddressCount = nAddressCount1
        End Get
        Set(value As Integer)
            nAddressCount1 = value
        End Set
    End Property

    Public Property sCuscorradnum() As String
        Get
            sCuscorradnum = sCuscorradnum1
        End Get
        Set(value As String)
            sCuscorradnum1 = value
        End Set
    End Property

    Public Property sCusDeladnum() As String
        Get
            sCusDeladnum = sCusDeladnum1
        End Get
        Set(value As String)
            sCusDeladnum1 = value
        End Set
    End Property

    Public Property sAnswer() As String
        Get
            sAnswer = sAnswer1
        End Get
        Set(value As String)
            sAnswer1 = value
        End Set
    End Property

    Public Property sRank() As String
        Get
            sRank = sRank1
        End Get
        Set(value As String)
            sRank1 = value
        End Set
    End Property

    ''' <summary>
    ''' Defaults to True, unlike the other Boolean properties, which start False.
    ''' </summary>
    Public Property Parent() As Boolean
        Get
            Parent = bParent
        End Get
        Set(value As Boolean)
            bParent = value
        End Set
    End Property

    Public Property Child() As Boolean
        Get
            Child = bChild
        End Get
        Set(value As Boolean)
            bChild = value
        End Set
    End Property

    Public Property Nr() As Integer
        Get
            Nr = nNr
        End Get
        Set(value As Integer)
            nNr = value
        End Set
    End Property

    Public Property Field10() As String
        Get
            Field10 = sField10
        End Get
        Set(value As String)
            sField10 = value
        End Set
    End Property

    Public Property Field9() As String
        Get
            Field9 = sField9
        End Get
        Set(value As String)
            sField9 = value
        End Set
    End Property

    Public Property Field8() As String
        Get
            Field8 = sField8
        End Get
        Set(value As String)
            sField8 = value
        End Set
    End Property

    Public Property Field7() As String
        Get
            Field7 = sField7
        End Get
        Set(value As String)
            sField7 = value
        End Set
    End Property

    Public Property Field6() As String
        Get
            Field6 = sField6
        End Get
        Set(value As String)
            sField6 = value
        End Set
    End Property

    Public Property Field5() As String
        Get
            Field5 = sField5
        End Get
        Set(value As String)
            sField5 = value
        End Set
    End Property

    Public Property Field4() As String
        Get
            Field4 = sField4
        End Get
        Set(value As String)
            sField4 = value
        End Set
    End Property

    Public Property Field3() As String
        Get
            Field3 = sField3
        End Get
        Set(value As String)
            sField3 = value
        End Set
    End Property

    Public Property Field2() As String
        Get
            Field2 = sField2
        End Get
        Set(value As String)
            sField2 = value
        End Set
    End Property

    Public Property Field1() As String
        Get
            Field1 = sField1
        End Get
        Set(value As String)
            sField1 = value
        End Set
    End Property

    Public Property Field0() As String
        Get
            Field0 = sField0
        End Get
        Set(value As String)
            sField0 = value
        End Set
    End Property

    Public Property MembershipTypeWO() As String
        Get
            MembershipTypeWO = sMemberTypeWO
        End Get
        Set(value As String)
            sMemberTypeWO = value
        End Set
    End Property

    Public Property MembershipType() As String
        Get
            MembershipType = sMemberType
        End Get
        Set(value As String)
            sMemberType = value
        End Set
    End Property

    Public Property Sorting() As String
        Get
            Sorting = sSorting
        End Get
        Set(value As String)
            sSorting = value
        End Set
    End Property

    ''' <summary>
    ''' Reads and writes sOLDMembershipWO. Unlike MembershipWO, ClearValues blanks it.
    ''' </summary>
    Public Property MembershipWOOLD() As String
        Get
            MembershipWOOLD = sOLDMembershipWO
        End Get
        Set(value As String)
            sOLDMembershipWO = value
        End Set
    End Property

    Public Property MembershipWO() As String
        Get
            MembershipWO = sMembershipWO
        End Get
        Set(value As String)
            sMembershipWO = value
        End Set
    End Property

    Public Property Sort() As String
        Get
            Sort = sSort
        End Get
        Set(value As String)
            sSort = value
        End Set
    End Property

    Public Property Website() As String
        Get
            Website = sWebsite
        End Get
        Set(value As String)
            sWebsite = value
        End Set
    End Property

    Public Property Email() As String
        Get
            Email = sEmail
        End Get
        Set(value As String)
            sEmail = value
        End Set
    End Property

    Public Property Address4() As String
        Get
            Address4 = sAdrs4
        End Get
        Set(value As String)
            sAdrs4 = value
        End Set
    End Property

    Public Property Address3() As String
        Get
            Address3 = sAdrs3
        End Get
        Set(value As String)
            sAdrs3 = value
        End Set
    End Property

    Public Property Address2() As String
        Get
            Address2 = sAdrs2
        End Get
        Set(value As String)
            sAdrs2 = value
        End Set
    End Property

    Public Property Address1() As String
        Get
            Address1 = sAdrs1
        End Get
        Set(value As String)
            sAdrs1 = value
        End Set
    End Property

    ''' <summary>
    ''' Boolean flag stored as given and kept across ClearValues.
    ''' </summary>
    Public Property Set5000() As Boolean
        Get
            Set5000 = bSet5000
        End Get
        Set(value As Boolean)
            bSet5000 = value
        End Set
    End Property

    Public Property SearchAdrs() As String
        Get
            SearchAdrs = sSearchAdrs
        End Get
        Set(value As String)
            sSearchAdrs = value
        End Set
    End Property

    Public Property RowIndexAdr() As String
        Get
            RowIndexAdr = sRowIndexAdr
        End Get
        Set(value As String)
            sRowIndexAdr = value
        End Set
    End Property

    Public Property RowIndexCon() As String
        Get
            RowIndexCon = sRowIndexCon
        End Get
        Set(value As String)
            sRowIndexCon = value
        End Set
    End Property

    Public Property Acokey() As String
        Get
            Acokey = sAcokey
        End Get
        Set(value As String)
            sAcokey = value
        End Set
    End Property

    Public Property Aconum() As String
        Get
            Aconum = sAconum
        End Get
        Set(value As String)
            sAconum = value
        End Set
    End Property

    Public Property TAPINumber() As String
        Get
            TAPINumber = sTAPINumber
        End Get
        Set(value As String)
            sTAPINumber = value
        End Set
    End Property

    Public Property TAPIAddress() As String
        Get
            TAPIAddress = sTAPIAddress
        End Get
        Set(value As String)
            sTAPIAddress = value
        End Set
    End Property

    ''' <summary>
    ''' Reads and writes bUsed. It is not reset by ClearValues, so a True survives a clear of the
    ''' criteria.
    ''' </summary>
    Public Property FilterClose() As Boolean
        Get
            FilterClose = bUsed
        End Get
        Set(value As Boolean)
            bUsed = value
        End Set
    End Property

    ''' <summary>
    ''' Both option numbers accept any Short and return to 0 after ClearValues.
    ''' </summary>
    Public Property ConFiltersOption() As Short
        Get
            ConFiltersOption = nOptionCon
        End Get
        Set(value As Short)
            nOptionCon = value
        End Set
    End Property

    Public Property AdrsFiltersOption() As Short
        Get
            AdrsFiltersOption = nOptionAdrs
        End Get
        Set(value As Short)
            nOptionAdrs = value
        End Set
    End Property

    Public Property FormText() As String
        Get
            FormText = sFormText
        End Get
        Set(value As String)
            sFormText = value
        End Set
    End Property

    Public Property Duplicates() As Boolean
        Get
            Duplicates = bDuplicates
        End Get
        Set(value As Boolean)
            bDuplicates = value
        End Set
    End Property

    Public Property AndB() As Boolean
        Get
            AndB = bAnd
        End Get
        Set(value As Boolean)
            bAnd = value
        End Set
    End Property

    Public Property UseForm() As Short
        Get
            UseForm = nUseForm
        End Get
        Set(value As Short)
            nUseForm = value
        End Set
    End Property

    ''' <summary>
    ''' Short-typed, though its field carries an l prefix.
    ''' </summary>
    Public Property SourceForm() As Short
        Get
            SourceForm = lSource
        End Get
        Set(value As Short)
            lSource = value
        End Set
    End Property

    Public Property SortOrder() As Integer
        Get
            SortOrder = lSort
        End Get
        Set(value As Integer)
            lSort = value
        End Set
    End Property

    ''' <summary>
    ''' Reads and writes sTempFilter. The stored text is never parsed or checked here, and its OLD
    ''' twin is FilterDefinitionOLD.
    ''' </summary>
    Public Property FilterDefinition() As String
        Get
            FilterDefinition = sTempFilter
        End Get
        Set(value As String)
            sTempFilter = value
        End Set
    End Property

    ''' <summary>
    ''' Not blanked by ClearValues, while MembershipOLD is.
    ''' </summary>
    Public Property Membership() As String
        Get
            Membership = sMembership
        End Get
        Set(value As String)
            sMembership = value
        End Set
    End Property

    Public Property ShortName() As String
        Get
            ShortName = sSHName
        End Get
        Set(value As String)
            sSHName = value
        End Set
    End Property

    Public Property Name() As String
        Get
            Name = sName
        End Get
        Set(value As String)
            sName = value
        End Set
    End Property

    Public Property LastName() As String
        Get
            LastName = sLastName
        End Get
        Set(value As String)
            sLastName = value
        End Set
    End Property

    Public Property ZipCode() As String
        Get
            ZipCode = sZipCode
        End Get
        Set(value As String)
            sZipCode = value
        End Set
    End Property

    Public Property Place() As String
        Get
            Place = sPlace
        End Get
        Set(value As String)
            sPlace = value
        End Set
    End Property

    Public Property AddressNr() As String
        Get
            AddressNr = sAdrsNr
        End Get
        Set(value As String)
            sAdrsNr = value
        End Set
    End Property

    ''' <summary>
    ''' Maps to sSearch. SearchAdrs is a separate value held in sSearchAdrs, and both are blanked by
    ''' ClearValues.
    ''' </summary>
    Public Property SearchField() As String
        Get
            SearchField = sSearch
        End Get
        Set(value As String)
            sSearch = value
        End Set
    End Property

    Public Property Keyword() As String
        Get
            Keyword = sKeyword
        End Get
        Set(value As String)
            sKeyword = value
        End Set
    End Property


    ''' <summary>
    ''' Resets state in four passes: the working criteria to "" or 0, the OLD snapshot likewise,
    ''' then the source, form, combine, duplicate and option settings, then the default-setting
    ''' block. Worked case: after Name = "X", Membership = "M" and MembershipOLD = "M", a call
    ''' leaves Name = "", MembershipOLD = "" and Membership still "M". It returns nothing, takes no
    ''' input and can be called repeatedly with the same result.
    ''' </summary>
    Public Sub ClearValues()

        sSHName = ""
        sName = ""
        sLastName = ""
        sZipCode = ""
        sPlace = ""
        sAdrsNr = ""
        sSearch = ""
        sKeyword = ""
        sTempFilter = ""
        lSort = 0
        sAdrs1 = ""
        sAdrs2 = ""
        sAdrs3 = ""
        sAdrs4 = ""
        sEmail = ""
        sWebsite = ""
        sSort = ""

        ' The OLD pass also clears sOLDMembershipWO, although the working sMembershipWO is never
        ' touched by this method.
        sOLDSHName = ""
        sOLDName = ""
        sOLDLastName = ""
        sOLDZipCode = ""
        sOLDPlace = ""
        sOLDAdrsNr = ""
        sOLDSearch = ""
        sOLDKeyword = ""
        sOLDMembership = ""
        sOLDMembershipWO = ""
        sOLDTempFilter = ""
        lOLDSort = 0
        sOLDAdrs1 = ""
        sOLDAdrs2 = ""
        sOLDAdrs3 = ""
        sOLDAdrs4 = ""
        sOLDEmail = ""
        sOLDWebsite = ""
        lSource = 0
        nUseForm = 0
        ' Only bAnd and bDuplicates are reset here; bOR1, AdrsbOR1, bSet5000 and bUsed keep their
        ' values.
        bAnd = False
        bDuplicates = False
        sFormText = ""
        nOptionCon = 0
        nOptionAdrs = 0

        '******VALUES FOR DEFAULT SETTING
        sSearchAdrs = ""
        ' Field0 to Field10 become empty strings in this block; Field11 and the Fieldname values
        ' keep theirs.
        sMemberType = ""
        sMemberTypeWO = ""
        sField0 = ""
        sField1 = ""
        sField2 = ""
        sField3 = ""
        sField4 = ""
        sField5 = ""
        sField6 = ""
        sField7 = ""
        sField8 = ""
        sField9 = ""
        sField10 = ""
        ' Restores the same True defaults the field declarations give a new instance.
        bParent = True
        bChild = True

    End Sub

    ''' <summary>
    ''' Holds whatever Integer the caller stores. It is reset to 0 by ClearValues but never copied
    ''' from SortOrder automatically.
    ''' </summary>
    Public Property SortOrderOLD() As Integer
        Get
            SortOrderOLD = lOLDSort
        End Get
        Set(value As Integer)
            lOLDSort = value
        End Set
    End Property

    Public Property FilterDefinitionOLD() As String
        Get
            FilterDefinitionOLD = sOLDTempFilter
        End Get
        Set(value As String)
            sOLDTempFilter = value
        End Set
    End Property

    Public Property MembershipOLD() As String
        Get
            MembershipOLD = sOLDMembership
        End Get
        Set(value As String)
            sOLDMembership = value
        End Set
    End Property


    Public Property ShortNameOLD() As String
        Get
            ShortNameOLD = sOLDSHName
        End Get
        Set(value As String)
            sOLDSHName = value
        End Set
    End Property


    Public Property NameOLD() As String
        Get
            NameOLD = sOLDName
        End Get
        Set(value As String)
            sOLDName = value
        End Set
    End Property

    Public Property LastNameOLD() As String
        Get
            LastNameOLD = sOLDLastName
        End Get
        Set(value As String)
            sOLDLastName = value
        End Set
    End Property

    Public Property ZipCodeOLD() As String
        Get
            ZipCodeOLD = sOLDZipCode
        End Get
        Set(value As String)
            sOLDZipCode = value
        End Set
    End Property

    Public Property PlaceOLD() As String
        Get
            PlaceOLD = sOLDPlace
        End Get
        Set(value As String)
            sOLDPlace = value
        End Set
    End Property

    Public Property AddressNrOLD() As String
        Get
            AddressNrOLD = sOLDAdrsNr
        End Get
        Set(value As String)
            sOLDAdrsNr = value
        End Set
    End Property

    Public Property SearchFieldOLD() As String
        Get
            SearchFieldOLD = sOLDSearch
        End Get
        Set(value As String)
            sOLDSearch = value
        End Set
    End Property

    Public Property KeywordOLD() As String
        Get
            KeywordOLD = sOLDKeyword
        End Get
        Set(value As String)
            sOLDKeyword = value
        End Set
    End Property

    ''' <summary>
    ''' The property names for Website, Email and Address1 to Address4 use Old rather than OLD. VB
    ''' identifiers are case-insensitive, so either spelling reaches the same property.
    ''' </summary>
    Public Property WebsiteOld() As String
        Get
            WebsiteOld = sOLDWebsite
        End Get
        Set(value As String)
            sOLDWebsite = value
        End Set
    End Property

    Public Property EmailOld() As String
        Get
            EmailOld = sOLDEmail
        End Get
        Set(value As String)
            sOLDEmail = value
        End Set
    End Property

    Public Property Address4Old() As String
        Get
            Address4Old = sOLDAdrs4
        End Get
        Set(value As String)
            sOLDAdrs4 = value
        End Set
    End Property

    Public Property Address3Old() As String
        Get
            Address3Old = sOLDAdrs3
        End Get
        Set(value As String)
            sOLDAdrs3 = value
        End Set
    End Property

    Public Property Address2Old() As String
        Get
            Address2Old = sOLDAdrs2
        End Get
        Set(value As String)
            sOLDAdrs2 = value
        End Set
    End Property

    Public Property Address1Old() As String
        Get
            Address1Old = sOLDAdrs1
        End Get
        Set(value As String)
            sOLDAdrs1 = value
        End Set
    End Property

    ''' <summary>
    ''' Exposes the field sCampaignW; neither campaign value is reset by ClearValues.
    ''' </summary>
    Public Property sCampaignW1() As String
        Get
            sCampaignW1 = sCampaignW
        End Get
        Set(value As String)
            sCampaignW = value
        End Set
    End Property


    Public Property sCampaignWO1() As String
        Get
            sCampaignWO1 = sCampaignWO
        End Get
        Set(value As String)
            sCampaignWO = value
        End Set
    End Property

    ''' <summary>
    ''' Value-typed Date, so reading it before any assignment gives Date.MinValue, never Nothing; an
    ''' unset plan date can be recognised by comparing with Date.MinValue.
    ''' </summary>
    Public Property DatePlan() As Date
        Get
            DatePlan = DatePlan1
        End Get
        Set(value As Date)
            DatePlan1 = value
        End Set
    End Property

End Class

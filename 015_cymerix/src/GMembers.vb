' Holds one page of subscriber records: MMembers wraps a list of Members, and each Members record
' nests merge fields, averaged open and click stats, a Location and a list of Links. The classes
' carry data only, with no logic. No attribute renames any property, so any binding from keys to
' properties rests on the names exactly as written.
Imports Newtonsoft.Json
Public Class MMembers

    Public Property members As List(Of Members)

End Class

Public Class Members

    Public Property id As String

    Public Property email_address As String

    Public Property unique_email_id As String

    Public Property email_type As String

    Public Property status As String

    ''' <summary>
    ''' All merge fields are strings, so BIRTHDAY and PHONE keep whatever text arrives, unparsed.
    ''' </summary>
    Public Property merge_fields As Merge_fields

    Public Property stats As StatsM

    Public Property ip_signup As String

    ''' <summary>
    ''' Timestamps stay as strings, so no date parsing or time-zone conversion happens here.
    ''' </summary>
    Public Property timestamp_signup As String

    Public Property ip_opt As String

    Public Property timestamp_opt As String

    Public Property member_rating As Integer

    Public Property last_changed As String

    Public Property [language] As String

    Public Property vip As Boolean

    Public Property email_client As String

    Public Property location As Location

    Public Property list_id As String

    Public Property _links As List(Of Links)

End Class

Public Class Merge_fields

    Public Property FNAME As String

    Public Property LNAME As String

    Public Property ADDRESS As String

    Public Property PHONE As String

    Public Property BIRTHDAY As String

End Class

Public Class StatsM

    Public Property avg_open_rate As Double

    Public Property avg_click_rate As Double

End Class

Public Class Location

    Public Property latitude As Double

    Public Property longitude As Double

    Public Property gmtoff As Double

    Public Property dstoff As Double

    Public Property country_code As String

    Public Property timezone As String

End Class

' Describes an audience list record: Lists holds its identity and settings and nests a Contact
' address, CampaignDefaults for new sends, Stats counters and rates, and a list of Links. Links is
' also reused by the member and campaign classes. The types carry data only, with no methods, so
' all interpretation of the values is left to callers.
Imports System
Imports Newtonsoft.Json.Linq
Imports Newtonsoft.Json
Imports System.Security.Cryptography
Public Class Lists

    Public Property id As String

    Public Property web_id As Integer

    Public Property name As String

    Public Property contact As Contact

    Public Property permission_reminder As String

    Public Property use_archive_bar As Boolean

    Public Property campaign_defaults As CampaignDefaults

    Public Property notify_on_subscribe As String

    Public Property notify_on_unsubscribe As String

    Public Property date_created As String

    Public Property list_rating As Integer

    Public Property email_type_option As Boolean

    Public Property subscribe_url_short As String

    Public Property subscribe_url_long As String

    Public Property beamer_address As String

    Public Property visibility As String

    Public Property double_optin As Boolean

    ''' <summary>
    ''' Elements are typed as Object, so their shape is not fixed here and callers must cast or
    ''' inspect each one.
    ''' </summary>
    Public Property modules As List(Of Object)

    Public Property stats As Stats

    Public Property _links As List(Of Links)

End Class


Public Class Contact

    Public Property company As String

    Public Property address1 As String

    Public Property address2 As String

    Public Property city As String

    Public Property state As String

    Public Property zip As String

    Public Property country As String

    Public Property phone As String

End Class

Public Class CampaignDefaults

    Public Property from_name As String

    Public Property from_email As String

    Public Property subject As String

    Public Property language As String

End Class


''' <summary>
''' Unlike StatsM on member records, this class carries list-wide counts, since-send counts and rate
''' averages.
''' </summary>
Public Class Stats

    Public Property member_count As Integer

    Public Property unsubscribe_count As Integer

    Public Property cleaned_count As Integer

    Public Property member_count_since_send As Integer

    Public Property unsubscribe_count_since_send As Integer

    Public Property cleaned_count_since_send As Integer

    Public Property campaign_count As Integer

    ''' <summary>
    ''' Dates stay strings and are not parsed, so an empty or absent value reaches callers
    ''' unchanged.
    ''' </summary>
    Public Property campaign_last_sent As String

    Public Property merge_field_count As Integer

    Public Property avg_sub_rate As Double

    Public Property avg_unsub_rate As Double

    Public Property target_sub_rate As Double

    Public Property open_rate As Double

    Public Property click_rate As Double

    Public Property last_sub_date As String

    Public Property last_unsub_date As String

End Class

''' <summary>
''' Each entry describes one related resource: its relation name, target address, request method and
''' any schema references.
''' </summary>
Public Class Links

    Public Property rel As String

    Public Property href As String

    Public Property method As String

    Public Property targetSchema As String

    Public Property schema As String

End Class

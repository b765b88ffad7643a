''' <summary>
''' Models a page of campaign records: MCampaigns wraps a list of Campaigns, and each Campaigns
''' record nests its Recipients, Settings, Tracking and Delivery_status objects plus the shared
''' Links type declared with the list classes. Every type holds data only, with no methods or
''' validation, so callers read fields straight off the object graph.
''' </summary>
Public Class MCampaigns

    Public Property Campaigns As List(Of Campaigns)

End Class
Public Class Campaigns

    Public Property id As String

    Public Property web_id As Integer

    Public Property type As String

    Public Property create_time As String

    Public Property archive_url As String

    Public Property long_archive_url As String

    Public Property status As String

    ''' <summary>
    ''' Counts are Integer, so a missing value reads as 0 rather than as absent.
    ''' </summary>
    Public Property emails_sent As Integer

    Public Property send_time As String

    Public Property content_type As String

    Public Property needs_block_refresh As Boolean

    ''' <summary>
    ''' These nested objects are Nothing until assigned, so callers must check them before reading
    ''' their fields.
    ''' </summary>
    Public Property recipients As Recipients

    Public Property settings As Settings

    Public Property tracking As Tracking

    Public Property delivery_status As Delivery_status

    Public Property _links As List(Of Links)

End Class

Public Class Recipients

    Public Property list_id As String

    Public Property list_is_active As Boolean

    Public Property list_name As String

    Public Property segment_text As String

    Public Property recipient_count As Integer

End Class

Public Class Settings

    Public Property subject_line As String

    Public Property title As String

    Public Property from_name As String

    Public Property reply_to As String

    Public Property use_conversation As Boolean

    Public Property to_name As String

    Public Property folder_id As String

    Public Property authenticate As Boolean

    Public Property auto_footer As Boolean

    Public Property inline_css As Boolean

    Public Property auto_tweet As Boolean

    Public Property fb_comments As Boolean

    Public Property timewarp As Boolean

    Public Property template_id As Integer

    Public Property drag_and_drop As Boolean

End Class


Public Class Tracking

    Public Property opens As Boolean

    Public Property html_clicks As Boolean

    Public Property text_clicks As Boolean

    Public Property goal_tracking As Boolean

    Public Property ecomm360 As Boolean

    ''' <summary>
    ''' Unlike the Boolean flags above, these two hold strings, so they carry text rather than an
    ''' on/off switch.
    ''' </summary>
    Public Property google_analytics As String

    Public Property clicktale As String

End Class


Public Class Delivery_status

    Public Property enabled As Boolean

End Class

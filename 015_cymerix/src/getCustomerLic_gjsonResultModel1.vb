''' <summary>
''' Same fields as getCustomerLic_gjsonResultModel except id. The two classes share no code, so a
''' change to one field must be made in both.
''' </summary>
Public Class getCustomerLic_gjsonResultModel1
    ''' <summary>
    ''' orders_id is typed as String, so the order number is held as text and never parsed or
    ''' compared numerically here.
    ''' </summary>
    Public Property orders_id() As String
        Get
            Return norders_id
        End Get
        Set
            ' Setters store the value as given, with no trimming, validation or Nothing check; an
            ' unset string property reads back as Nothing.
            norders_id = Value
        End Set
    End Property
    Private norders_id As String

    Public Property customers_name() As String
        Get
            Return scustomers_name
        End Get
        Set
            scustomers_name = Value
        End Set
    End Property
    Private scustomers_name As String

    Public Property activation_code() As String
        Get
            Return sactivation_code
        End Get
        Set
            ' The code is stored unchanged; nothing here checks its length, format or uniqueness.
            sactivation_code = Value
        End Set
    End Property
    Private sactivation_code As String

    ''' <summary>
    ''' Nothing here keeps no_activated within no_allowed; both default to 0.
    ''' </summary>
    Public Property no_activated() As Integer
        Get
            Return nno_activated
        End Get
        Set
            ' Any Integer is accepted, negative counts included.
            nno_activated = Value
        End Set
    End Property
    Private nno_activated As Integer

    Public Property no_allowed() As Integer
        Get
            Return nno_allowed
        End Get
        Set
            nno_allowed = Value
        End Set
    End Property
    ''' <summary>
    ''' Stays 0 when never assigned, so an unset limit cannot be told apart from a real limit of
    ''' zero.
    ''' </summary>
    Private nno_allowed As Integer

    ''' <summary>
    ''' Held as text; no date parsing or format check happens here.
    ''' </summary>
    Public Property activation_date() As String
        Get
            Return sactivation_date
        End Get
        Set
            sactivation_date = Value
        End Set
    End Property
    Private sactivation_date As String

    Public Property Recommendation() As String
        Get
            Return sRecommendation
        End Get
        Set
            ' Free text; no fixed set of values is enforced here.
            sRecommendation = Value
        End Set
    End Property
    Private sRecommendation As String

    Public Property CompanyName() As String
        Get
            Return sCompanyName
        End Get
        Set
            sCompanyName = Value
        End Set
    End Property
    Private sCompanyName As String

    Public Property RegisteredName() As String
        Get
            Return sRegisteredName
        End Get
        Set
            sRegisteredName = Value
        End Set
    End Property
    Private sRegisteredName As String

    Public Property CompanyAddress() As String
        Get
            Return sCompanyAddress
        End Get
        Set
            ' The address is one string, so its layout and line breaks are whatever the caller
            ' supplied.
            sCompanyAddress = Value
        End Set
    End Property
    Private sCompanyAddress As String

    Public Property EmailAddress() As String
        Get
            Return sEmailAddress
        End Get
        Set
            ' Stored with no check of the address format.
            sEmailAddress = Value
        End Set
    End Property
    Private sEmailAddress As String

End Class

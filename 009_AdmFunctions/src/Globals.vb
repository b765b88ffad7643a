' Exposes fixed drive-type codes, an application signature, a table count and two base numbers as
' read-only Short properties, and keeps session state such as login mode, user name, company
' password and company-open status as read/write properties. AdmGlobalVars inherits
' AdmGlobalConstants, so one instance supplies both the constants and the mutable state. Each
' property simply reads or writes its own private backing field with a trailing 1, with no
' validation and no link between properties. The state belongs to each instance, so only code that
' shares the same object sees the same values.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic

Public Class AdmGlobalConstants

   'drive types
   Private Const DRIVE_FIXED1 As Integer = 3
   Private Const DRIVE_REMOTE1 As Integer = 4
   Private Const DRIVE_REMOVABLE1 As Integer = 2
   Private Const DRIVE_NOT_FOUND1 As Integer = 1
   Private Const DRIVE_UNKNOWN1 As Integer = 0
   Private Const APP_SIGN1 As String = "NT ADM"
   Private Const NUM_TABLES_ML1 As Integer = 7
   Private Const nBase1 As Integer = 500
   Private Const nBase21 As Integer = 600

   ''' <summary>
   ''' A read converts 600 to Short, and nBase below returns 500 the same way.
   ''' </summary>
   Public ReadOnly Property nBase2() As Short
      Get
         nBase2 = nBase21
      End Get
   End Property

   Public ReadOnly Property nBase() As Short
      Get
         nBase = nBase1
      End Get
   End Property

   Public ReadOnly Property NUM_TABLES_ML() As Short
      Get
         NUM_TABLES_ML = NUM_TABLES_ML1
      End Get
   End Property


   Public ReadOnly Property APP_SIGN() As String
      Get
         APP_SIGN = APP_SIGN1
      End Get
   End Property
   Public ReadOnly Property DRIVE_UNKNOWN() As Short
      Get
         DRIVE_UNKNOWN = DRIVE_UNKNOWN1
      End Get
   End Property

   Public ReadOnly Property DRIVE_NOT_FOUND() As Short
      Get
         DRIVE_NOT_FOUND = DRIVE_NOT_FOUND1
      End Get
   End Property

   Public ReadOnly Property DRIVE_REMOVABLE() As Short
      Get
         DRIVE_REMOVABLE = DRIVE_REMOVABLE1
      End Get
   End Property


   Public ReadOnly Property DRIVE_REMOTE() As Short
      Get
         DRIVE_REMOTE = DRIVE_REMOTE1
      End Get
   End Property

   Public ReadOnly Property DRIVE_FIXED() As Short
      Get
         DRIVE_FIXED = DRIVE_FIXED1
      End Get
   End Property

End Class

''' <summary>
''' Because it inherits the constant properties, a caller holding an AdmGlobalVars object can read
''' drive codes and bases from that same object.
''' </summary>
Public Class AdmGlobalVars
   Inherits AdmGlobalConstants


   ''' <summary>
   ''' These properties are declared above their backing fields, which VB allows, since a class
   ''' member may refer to a field declared later in the class.
   ''' </summary>
   Public Property g_bStandardLogin() As Boolean
      Get
         g_bStandardLogin = g_bStandardLogin1
      End Get
      Set(ByVal Value As Boolean)
         g_bStandardLogin1 = Value
      End Set
   End Property

   Public Property g_bInntactInfo() As Boolean
      Get
         g_bInntactInfo = g_bInntactInfo1
      End Get
      Set(ByVal Value As Boolean)
         g_bInntactInfo1 = Value
      End Set
   End Property



   '********************************************************************************************

   'GLOBALS//////////////////////////////////////////////////////////////////////
   '// globals
   '//

   Dim g_bNoModules1 As Boolean

   ''' <summary>
   ''' None of the backing fields has an initializer. Booleans start as False and Strings start as
   ''' Nothing, and a read before any setter runs returns those defaults.
   ''' </summary>
   Dim g_sCompanyDBPassword1 As String

   Dim g_bTrustee1 As Boolean

   Dim g_bUseBranchCodes1 As Boolean
   Dim g_bErrFileOK1 As Boolean
   Dim g_sUser1 As String
   Dim g_bBCNR1 As Boolean
   Dim bCompanyOpen1 As Boolean
   Dim g_bInntactInfo1 As Boolean
   Dim g_bStandardLogin1 As Boolean
   Public Property g_bNoModules() As Boolean
      Get
         g_bNoModules = g_bNoModules1
      End Get
      Set(ByVal Value As Boolean)
         g_bNoModules1 = Value
      End Set
   End Property

   Public Property g_sCompanyDBPassword() As String
      Get
         g_sCompanyDBPassword = g_sCompanyDBPassword1
      End Get
      Set(ByVal Value As String)
         g_sCompanyDBPassword1 = Value
      End Set
   End Property

   Public Property g_bTrustee() As Boolean
      Get
         g_bTrustee = g_bTrustee1
      End Get
      Set(ByVal Value As Boolean)
         g_bTrustee1 = Value
      End Set
   End Property

   Public Property g_bUseBranchCodes() As Boolean
      Get
         g_bUseBranchCodes = g_bUseBranchCodes1
      End Get
      Set(ByVal Value As Boolean)
         g_bUseBranchCodes1 = Value
      End Set
   End Property

   Public Property g_bErrFileOK() As Boolean
      Get
         g_bErrFileOK = g_bErrFileOK1
      End Get
      Set(ByVal Value As Boolean)
         g_bErrFileOK1 = Value
      End Set
   End Property

   '// The user name
   Public Property g_sUser() As String
      Get
         g_sUser = g_sUser1
      End Get
      Set(ByVal Value As String)
         g_sUser1 = Value
      End Set
   End Property

   Public Property g_bBCNR() As Boolean
      Get
         g_bBCNR = g_bBCNR1
      End Get
      Set(ByVal Value As Boolean)
         g_bBCNR1 = Value
      End Set
   End Property

   ''' <summary>
   ''' Reads and writes only its own field, so it stays False until some caller assigns it.
   ''' </summary>
   Public Property bCompanyOpen() As Boolean
      Get
         bCompanyOpen = bCompanyOpen1
      End Get
      Set(ByVal Value As Boolean)
         bCompanyOpen1 = Value
      End Set
   End Property
End Class

''' <summary>
''' Shared constants and helpers for the client: registry paths and value names read by forms such
''' as the login screen, local database admin credentials, document file extensions and default
''' paths. The GetDB functions turn database field values into .NET values, mapping DBNull to an
''' empty string, zero or the default date, so callers can read nullable columns without checking
''' first.
''' </summary>
Module ModCommon

#Region "Declarations"

    Public Const REG_MAIN_PATH As String = "SOFTWARE\\Calderia\\DigitalStorageSystem\\Client"
    Public Const REG_MAIN_PATH_2 As String = "Calderia\\DigitalStorageSystem\\Client\\RKey"
    Public Const REG_CLIENT_DATABASE_KEYNAME1 As String = "DatabaseName"
    Public Const REG_CLIENT_DATABASE_KEYNAME2 As String = "CompanyName"
    Public Const REG_CLIENT_DATABASE_KEYNAME3 As String = "InitialRegKey"
    Public Const REG_CLIENT_DATABASE_KEYNAME4 As String = "SerialKey"
    Public Const REG_CLIENT_DATABASE_KEYNAME5 As String = "FinalRegKey"
    Public Const REG_CLIENT_DATABASE_KEYNAME6 As String = "DataSource"
    Public Const REG_CLIENT_DATABASE_KEYNAME7 As String = "AccessKey"
    Public Const REG_CLIENT_DATABASE_KEYNAME8 As String = "AccessDBPath"
    Public Const REG_CLIENT_DATABASE_KEYNAME9 As String = "RunningFlag"

    Public Const LOCAL_DATABASE_ADMIN_USERNAME As String = "digiuser"
    Public Const LOCAL_DATABASE_ADMIN_PASSWORD As String = "<local-db-admin-password>"

    Public Const GETNEWID As Integer = -999

    Public Const DOCUMENT_ENCRYPTED_IMAGE_EXTENSION As String = ".fit"
    Public Const DOCUMENT_DECRYPTED_IMAGE_EXTENSION As String = ".tif"

    Public Const CONFIGURATION_DEMO As String = "Demo"
    Public Const DEFAULT_ROOT As String = "C:\DIGIROOT"
#End Region


    ''' <summary>
    ''' Any value that IsDate accepts, including a date-like string, comes back as dd-MMM-yyyy text
    ''' with the time part dropped. Other values go through CStr.
    ''' </summary>
    Function GetDBStringValue(ByVal vobjValue As Object) As String
        Const CONST_DATE_USE_DISPLAY_FORMAT As Boolean = True

        If IsDBNull(vobjValue) = False Then
            If IsDate(vobjValue) = CONST_DATE_USE_DISPLAY_FORMAT Then
                Return Format(CDate(vobjValue), "dd-MMM-yyyy")
            Else
                Return CStr(vobjValue)
            End If
        Else
            Return String.Empty
        End If
    End Function

    ''' <summary>
    ''' CInt rounds half values to the nearest even number, so 2.5 becomes 2 and 3.5 becomes 4.
    ''' Non-numeric text throws.
    ''' </summary>
    Function GetDBInt32Value(ByVal vobjValue As Object) As Int32
        If IsDBNull(vobjValue) = False Then
            Return CInt(vobjValue)
        Else
            Return 0
        End If
    End Function

    Function GetDBDoubleValue(ByVal vobjValue As Object) As Double
        If IsDBNull(vobjValue) = False Then
            Return CDbl(vobjValue)
        Else
            Return 0
        End If
    End Function

    ''' <summary>
    ''' Formatting to dd-MMM-yyyy and parsing the text back removes the time part. DBNull gives
    ''' Date.MinValue.
    ''' </summary>
    Function GetDBDateValue(ByVal vobjValue As Object) As Date
        If IsDBNull(vobjValue) = False Then
            Return CDate(Format(CDate(vobjValue), "dd-MMM-yyyy"))
        Else
            Dim dtmTempDate As Date = Nothing
            Return dtmTempDate.Date
        End If
    End Function

    Function GetErrorLogPath() As String

        ' The error log file sits in the folder the executable started from.
        Return System.Windows.Forms.Application.StartupPath & "\TraceFile.err"

    End Function

End Module

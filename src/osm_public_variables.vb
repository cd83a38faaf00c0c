' Shared settings and runtime state used across the program, with no logic of their own; apart
' from the initializers shown, values are set by other code.
Imports System.Net.Dns
Imports System.Security.Cryptography

Public Class osm_public_variables

    Public Shared ACCOUNT_ID As String
    ''' <summary>
    ''' WebPageScraper writes its "view" files into this folder.
    ''' </summary>
    Public Shared APPLICATION_XML_FILE_PATH As String
    Public Shared DEBUG_CONSOLE_PATH As String = ""
    Public Shared CRITICAL_ERROR_COUNT, ERROR_COUNT As Integer
    Public Shared LOG_FILE_PATH, MESSAGE_FILE_PATH As String
    Public Shared ERROR_TIME As DateTime
    Public Shared WEBHOOK_DEVICE, WEBHOOK_NODE As String
    Public Shared DAILY_EMAIL_COUNT As Integer
    Public Shared DAILY_EMAIL_TIMESTAMP As DateTime
    Public Shared UPDATE_PATH, ENCRYPTED_UPDATE_PATH As String
    Public Shared XML_VERSION As String
    ''' <summary>
    ''' Starts False for each run.
    ''' </summary>
    Public Shared M_BCANCEL As Boolean = False
    Public Shared CLOUD_STATUS As Integer
    Public Shared LOG_LEVEL As String
    Public Shared SYSTEM_ARMED As Integer
    Public Shared SYSTEM_CAMERAS_ENABLED As Integer
    Public Shared SYSTEM_ALERTS_ENABLED As Integer
    Public Shared LAST_USERID As String
    Public Shared LAST_PASSWORD As String
    ''' <summary>
    ''' A single shared Random instance.
    ''' </summary>
    Public Shared RND As New Random()
    Public Shared connection_count As Integer
    ''' <summary>
    ''' Stored by save_device_xml in place of an empty column 3.
    ''' </summary>
    Public Const ACQUIRE_IN_PROG As String = "ACQUIRE_IN_PROG"
End Class

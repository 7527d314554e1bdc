Option Strict On
Option Explicit On

Imports DigiStore.DataSets

Module ModCommon
    Public Const REG_CLIENT_DATABASE_KEYNAME8 As String = "AccessDBPath"

    ''' <summary>
    ''' Paired extensions for a document image file in its encrypted and its decrypted form.
    ''' </summary>
    Public Const DOCUMENT_ENCRYPTED_IMAGE_EXTENSION As String = ".fit"
    Public Const DOCUMENT_DECRYPTED_IMAGE_EXTENSION As String = ".tif"

    Public Const REG_MAIN_PATH As String = "SOFTWARE\\Calderia\\DigitalStorageSystem\\Client"
End Module

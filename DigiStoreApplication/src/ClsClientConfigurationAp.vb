Imports DigiStore.DataSets
Imports DigiStore.PersistentAccess
Imports Stubs.OleDb

Public Class ClsClientConfigurationAp
    Private Const CLASS_NAME As String = "ClsClientConfigurationAp"

    ' Declare object private variables.
    ' =================================
    Private mdsDigiUser As ClsDigiUserDs
    Private msqlConnection As OleDbConnection
    Private msqlTransaction As OleDbTransaction

    ' Class constructor.
    ' ==================
    Public Sub New(ByVal vdsDigiUser As ClsDigiUserDs)

        ' Set object variables.
        mdsDigiUser = vdsDigiUser
        msqlConnection = mdsDigiUser.Connection

    End Sub

    ' Get the client config.
    ' ======================

    Public Function GetClientConfiguration() As ClsClientConfigurationDs

        Dim objClientConfigurationPa As ClsClientConfigurationPa

        ' Create the persistent access object.
        objClientConfigurationPa = New ClsClientConfigurationPa(msqlConnection, _
                                                                      msqlTransaction)

        ' Return the client configuration data set.
        Return objClientConfigurationPa.Fetch

    End Function

    ' Update the client config.
    ' =========================

    Public Sub UpdateClientConfiguration _
                (ByVal vdsClientConfiguration As ClsClientConfigurationDs)

        Dim objClientConfigurationPa As ClsClientConfigurationPa

        ' Create the persistent access object.
        objClientConfigurationPa = New ClsClientConfigurationPa(msqlConnection, _
                                                                      msqlTransaction)

        ' Update the table finally.
        objClientConfigurationPa.Update(vdsClientConfiguration)

    End Sub

    ' Can find Clien Configuration?
    Public Function CanFindClientConfiguration() As Boolean

        Dim objClientConfigurationDs As ClsClientConfigurationDs

        ' Get the client configuration.
        ' ============================
        objClientConfigurationDs = GetClientConfiguration()


        ' Check if the client configuration data set is empty or not.
        ' ==========================================================
        If objClientConfigurationDs.Tables _
            (objClientConfigurationDs.GetTableName(ClsClientConfigurationDs.TableNameEnum.ClientConfiguration)).Rows.Count = 0 Then

            Return False
        Else
            Return True
        End If

    End Function
End Class

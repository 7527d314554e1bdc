Imports DigiStore.DataSets
Imports DigiStore.PersistentAccess
Imports Stubs.OleDb

Public Class ClsDigiUserAp
    Private Const CLASS_NAME As String = "ClsDigiUserAp"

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

    ' Get the digi user master record.
    ' ================================
    Public Sub GetDigiUser _
        (ByVal vstrUserID As String, ByVal vdsDigiUser As ClsDigiUserDs)

        ' Declare local variables.
        Dim objDigiUserPa As ClsDigiUserPa

        ' Set the object variables.
        objDigiUserPa = New ClsDigiUserPa( _
                        msqlConnection, msqlTransaction)

        ' Make the call to the fetch method.
        objDigiUserPa.Fetch(vstrUserID, vdsDigiUser)

    End Sub

    ' Update the digi user.
    ' =====================
    Public Sub UpdateDigiUser(ByVal vdsDigiUser As ClsDigiUserDs)

        ' Declare local object variables.
        Dim objDigiUserPa As ClsDigiUserPa

        ' Set the object variables.
        objDigiUserPa = New ClsDigiUserPa( _
                        msqlConnection, msqlTransaction)

        ' Update the dataset.
        objDigiUserPa.Update(vdsDigiUser)

    End Sub

End Class

Imports DigiStore.DataSets
Imports DigiStore.PersistentAccess
Imports Stubs.OleDb

Public Class ClsIndexDefaultReferenceAp
    Private Const CLASS_NAME As String = "ClsIndexDefaultReferenceAp"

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

    ' Get the index default reference setting.
    ' ========================================

    Public Function GetIndexDefaultReference(ByVal vint32RecNum As Integer) As ClsIndexDefaultReferenceDs

        Dim objIndexDefaultReferencePa As ClsIndexDefaultReferencePa

        ' Create the persistent access object.
        objIndexDefaultReferencePa = New ClsIndexDefaultReferencePa(msqlConnection, _
                                                                      msqlTransaction)

        ' Return the index default reference data set.
        Return objIndexDefaultReferencePa.Fetch(vint32RecNum)

    End Function

    ' Update the index default settings.
    ' ==================================

    Public Sub UpdateIndexDefaultReference(ByVal vdsIndexDefaultReference As ClsIndexDefaultReferenceDs)

        Dim objIndexDefaultReferencePa As ClsIndexDefaultReferencePa

        ' Create the persistent access object.
        objIndexDefaultReferencePa = New ClsIndexDefaultReferencePa(msqlConnection, _
                                                                      msqlTransaction)

        ' Update the index default reference details.
        objIndexDefaultReferencePa.Update(vdsIndexDefaultReference)

    End Sub

    ' Can find the default value in defaultIndex
    ' reference table for a certain index?
    ' ===========================================
    Public Function CanFindDefaultValue(ByVal vint32IndexLevel As Integer, _
                                        ByVal vstrIndexName As String) As Boolean

        Dim objIndexDefaultReferencePA As New ClsIndexDefaultReferencePa( _
                   msqlConnection, msqlTransaction)

        ' Return the result.
        ' =================
        Return objIndexDefaultReferencePA.CanFindDefaultValue(vint32IndexLevel, _
                                                              vstrIndexName)
    End Function

End Class

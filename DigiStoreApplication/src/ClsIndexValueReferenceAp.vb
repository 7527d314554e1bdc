Option Strict On
Option Explicit On

Imports DigiStore.DataSets
Imports DigiStore.PersistentAccess
Imports Stubs.OleDb

Public Class ClsIndexValueReferenceAp
    Private Const CLASS_NAME As String = "ClsIndexValueReferenceAp"

    ''' <summary>
    ''' Every ClsIndexValueReferencePa takes its connection from this user dataset, with the
    ''' transaction field passed alongside it.
    ''' </summary>
    Private mdsDigiUser As ClsDigiUserDs
    Private msqlConnection As OleDbConnection
    Private msqlTransaction As OleDbTransaction

    Public Sub New(ByVal vdsDigiUser As ClsDigiUserDs)
        mdsDigiUser = vdsDigiUser

        msqlConnection = mdsDigiUser.Connection
    End Sub

    ''' <summary>
    ''' Fetches the reference rows for a named index list. An enum argument selects this overload
    ''' and an Integer selects the record-number overload below.
    ''' </summary>
    Public Function GetIndexValueReference(ByVal venumIndexListName As ClsIndexValueReferenceDs.IndexNameListEnum) As ClsIndexValueReferenceDs
        Dim clsIndexValueReferencePa As New ClsIndexValueReferencePa(msqlConnection, msqlTransaction)

        Return clsIndexValueReferencePa.Fetch(venumIndexListName)
    End Function

    ''' <summary>
    ''' Fetches by record number, the same key that GetRecNumViaIndexValue returns for a value.
    ''' </summary>
    Public Function GetIndexValueReference(ByVal vint32RecNum As Integer) As ClsIndexValueReferenceDs
        Dim clsIndexValueReferencePa As New ClsIndexValueReferencePa(msqlConnection, msqlTransaction)

        Return clsIndexValueReferencePa.Fetch(vint32RecNum)
    End Function

    ''' <summary>
    ''' Writes the changes held in the given dataset back through a new persistence object on the
    ''' shared connection.
    ''' </summary>
    Public Sub UpdateIndexValueReference(ByVal vdsIndexValueReference As ClsIndexValueReferenceDs)
        Dim clsIndexValueReferencePa As New ClsIndexValueReferencePa(msqlConnection, msqlTransaction)

        clsIndexValueReferencePa.Update(vdsIndexValueReference)

    End Sub

    ''' <summary>
    ''' Returns the distinct values stored for one index name, as an untyped ArrayList.
    ''' </summary>
    Public Function GetDistinctIndexValue(ByVal venumIndexName As ClsIndexValueReferenceDs.IndexNameListEnum) As ArrayList
        Dim clsIndexValueReferencePa As New ClsIndexValueReferencePa(msqlConnection, msqlTransaction)

        Return clsIndexValueReferencePa.FetchDistinctIndexValue(venumIndexName)
    End Function

    ''' <summary>
    ''' Returns True when the value exists under the given index name; the lookup itself is done by
    ''' the persistence object.
    ''' </summary>
    Public Function CanFindIndexValue(ByVal vstrIndexValue As String, ByVal venumIndexName As ClsIndexValueReferenceDs.IndexNameListEnum) As Boolean
        Dim clsIndexValueReferencePa As New ClsIndexValueReferencePa(msqlConnection, msqlTransaction)

        Return clsIndexValueReferencePa.CanFindIndexValue(vstrIndexValue, venumIndexName)
    End Function

    ''' <summary>
    ''' Maps an index value to its record number. Unlike CanFindIndexValue, it takes no index name.
    ''' </summary>
    Public Function GetRecNumViaIndexValue(ByVal vstrIndexValue As String) As Integer
        Dim clsIndexValueReferencePa As New ClsIndexValueReferencePa(msqlConnection, msqlTransaction)

        Return clsIndexValueReferencePa.GetRecNumViaIndexValue(vstrIndexValue)
    End Function

End Class

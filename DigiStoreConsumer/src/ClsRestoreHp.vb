''' <summary>
''' One document row read from a backup folder, with what the restore is to do with it. StartRestore
''' fills one per document to be restored, then works through the list.
''' </summary>
Friend Class ClsRestoreHp

    Public Enum RestoreActionEnum
        None
        AddNew
        AddNewWithOldGuid
        Replace
        Skip
    End Enum

    Public RestoreAction As RestoreActionEnum = RestoreActionEnum.None
    Public RestoreDataRow As DataRow

End Class

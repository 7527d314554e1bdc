/*
 * Describes a document-history DataSet only through enums that number its single table and 29
 * columns. It builds no tables and offers no name lookup, so these numbers are turned into column
 * names elsewhere. The parameterless constructor leaves the DataSet with its default name.
 */
using System;
using System.Data;

namespace DigiStore.DataSets
{
    public class ClsDigiDocumentHistoryDs : DataSet
    {

        #region Enum
        public enum TableName : int
        {
            DocumentHistory = 1
        }

        public enum ColumnName : int
        {
            RecNum = 1,
            DocumentMasterRecNum = 2,
            OwnerRecNum = 3,
            OwnerName = 4,
            IndexLevel1 = 5,
            IndexLevel2 = 6,
            IndexLevel3 = 7,
            DocGuid = 8,
            Name = 9,
            VersionMajor = 10,
            VersionMinor = 11,
            Remark = 12,
            StatusID = 13,
            StatusName = 14,
            /// <summary>
            /// IndexLevel4 to IndexLevel13 are numbered after StatusName, so number order does not
            /// follow level order: IndexLevel3 is 7 but IndexLevel4 is 15.
            /// </summary>
            IndexLevel4 = 15,
            IndexLevel5 = 16,
            IndexLevel6 = 17,
            IndexLevel7 = 18,
            IndexLevel8 = 19,
            IndexLevel9 = 20,
            IndexLevel10 = 21,
            IndexLevel11 = 22,
            IndexLevel12 = 23,
            IndexLevel13 = 24,
            PostedBy = 25,
            PostedOn = 26,
            ModifiedBy = 27,
            ModifiedOn = 28,
            RecVersion = 29
        }
        #endregion

        #region Constructors
        public ClsDigiDocumentHistoryDs() : base() { }
        #endregion
    }
}

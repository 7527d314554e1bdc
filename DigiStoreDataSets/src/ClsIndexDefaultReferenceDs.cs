/*
 * Describes the default-index reference table for a DataSet named IndexValueDefault and maps its
 * numbered columns to text names. The table name that GetTableName returns, IndexDefaultReference,
 * differs from the DataSet name. The column enum carries a second set of names shifted by one
 * level, so a caller can ask by index level and still get the column name from the switch.
 */
using System;
using System.Data;

namespace DigiStore.DataSets
{
    public class ClsIndexDefaultReferenceDs : DataSet
    {
        /// <summary>
        /// Used only as the DataSet's name; GetTableName does not return it.
        /// </summary>
        private const string DATASET_NAME   = "IndexValueDefault";

        #region Enum
        public enum ColumnNameEnum : int
        {
            RecNum          = 1,
            IndexLevelRecNum= 2,
            IndexDefaultValue2= 3,
            IndexDefaultValue3= 4,
            IndexDefaultValue4= 5,
            IndexDefaultValue5= 6,
            IndexDefaultValue6= 7,
            IndexDefaultValue7= 8,
            IndexDefaultValue8= 9,
            IndexDefaultValue9= 10,
            IndexDefaultValue10= 11,
            IndexDefaultValue11= 12,
            IndexDefaultValue12= 13,
            IndexDefaultValue13= 14,
            // The names that the persistent-access layer uses: IndexLevelK is IndexDefaultValue(K+1).
            IndexDefaultReferenceRecNum = RecNum,
            IndexDefaultRecNum = IndexLevelRecNum,
            /// <summary>
            /// Worked example: IndexLevel1 is 3, the value of IndexDefaultValue2, so
            /// GetColumnName(IndexLevel1) returns "IndexDefaultValue2"; IndexLevel12 lands on
            /// IndexDefaultValue13, and no IndexLevel13 alias exists.
            /// </summary>
            IndexLevel1 = IndexDefaultValue2,
            IndexLevel2 = IndexDefaultValue3,
            IndexLevel3 = IndexDefaultValue4,
            IndexLevel4 = IndexDefaultValue5,
            IndexLevel5 = IndexDefaultValue6,
            IndexLevel6 = IndexDefaultValue7,
            IndexLevel7 = IndexDefaultValue8,
            IndexLevel8 = IndexDefaultValue9,
            IndexLevel9 = IndexDefaultValue10,
            IndexLevel10 = IndexDefaultValue11,
            IndexLevel11 = IndexDefaultValue12,
            IndexLevel12 = IndexDefaultValue13,
            RecVersion      = 15
        }

        public enum TableNameEnum : int
        {
            /// <summary>
            /// MainTable shares value 1 with IndexDefaultReference, so either one reaches the same
            /// case in GetTableName.
            /// </summary>
            MainTable = IndexDefaultReference,
         	IndexDefaultReference	= 1
        }
        #endregion

        #region Constructors
        public ClsIndexDefaultReferenceDs() : base(DATASET_NAME) {}
        #endregion

        #region Object(s)
        /// <summary>
        /// Returns "IndexDefaultReference" for value 1 rather than DATASET_NAME; other values give
        /// null.
        /// </summary>
        public string GetTableName(TableNameEnum	venumTableName)
        {
            switch(venumTableName)
            {
                case TableNameEnum.IndexDefaultReference:	    return "IndexDefaultReference";  
            }

            return null;
        }

        /// <summary>
        /// Switches on the number, so the IndexLevel and RecNum aliases come back under their
        /// primary names, such as IndexDefaultRecNum giving "IndexLevelRecNum"; values outside 1 to
        /// 15 return null.
        /// </summary>
        public string GetColumnName(ColumnNameEnum venumColumnName)
        {
           switch(venumColumnName)
            {
                case ColumnNameEnum.RecNum:         	return "RecNum";   
                case ColumnNameEnum.IndexLevelRecNum:    	return "IndexLevelRecNum";    
                case ColumnNameEnum.IndexDefaultValue2:			return "IndexDefaultValue2";
                case ColumnNameEnum.IndexDefaultValue3:			return "IndexDefaultValue3";
                case ColumnNameEnum.IndexDefaultValue4:			return "IndexDefaultValue4";
                case ColumnNameEnum.IndexDefaultValue5:			return "IndexDefaultValue5";
                case ColumnNameEnum.IndexDefaultValue6:			return "IndexDefaultValue6";
                case ColumnNameEnum.IndexDefaultValue7:			return "IndexDefaultValue7";
                case ColumnNameEnum.IndexDefaultValue8:			return "IndexDefaultValue8";
                case ColumnNameEnum.IndexDefaultValue9:			return "IndexDefaultValue9";
                case ColumnNameEnum.IndexDefaultValue10:		return "IndexDefaultValue10";
                case ColumnNameEnum.IndexDefaultValue11:		return "IndexDefaultValue11";
                case ColumnNameEnum.IndexDefaultValue12:		return "IndexDefaultValue12";
                case ColumnNameEnum.IndexDefaultValue13:		return "IndexDefaultValue13";
                case ColumnNameEnum.RecVersion:			        return "RecVersion";
            }

            return null;
        }
        
        #endregion
    }

}

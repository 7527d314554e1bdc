/*
 * Names the index-value reference table and its eight columns for a DataSet called
 * IndexValueReference, and converts column numbers to text names. A second enum numbers the
 * thirteen index levels so that each member's value equals its level.
 */
using System;
using System.Data;

namespace DigiStore.DataSets
{
    public class ClsIndexValueReferenceDs : DataSet
    {
        /// <summary>
        /// Also returned by GetTableName as the table name, so the DataSet and its one table share
        /// this text.
        /// </summary>
        private const string DATASET_NAME = "IndexValueReference";

        #region Enum
        public enum TableNameEnum : int
        {
            IndexValueReference	= 1
        }

        public enum ColumnNameEnum : int
        {
            RecNum          = 1,
            IndexLevel		= 2,
            Name		    = 3,
            CreatedBy		= 4,	
            CreatedOn		= 5,
            ModifiedBy      = 6,    
            ModifiedOn      = 7,    
            RecVersion      = 8
        }

        /// <summary>
        /// Not a column enum: IndexLevel7 is 7, the level number itself, and GetColumnName does not
        /// accept these members.
        /// </summary>
        public enum IndexNameListEnum : int
        {

            IndexLevel1		= 1,
            IndexLevel2		= 2,
            IndexLevel3		= 3,
            IndexLevel4		= 4,
            IndexLevel5		= 5,
            IndexLevel6		= 6,
            IndexLevel7		= 7, 
            IndexLevel8		= 8, 
            IndexLevel9		= 9, 
            IndexLevel10	= 10, 
            IndexLevel11	= 11, 
            IndexLevel12	= 12,
            IndexLevel13	= 13		 
        }
        #endregion

        #region Constructors
        public ClsIndexValueReferenceDs() : base(DATASET_NAME) {}
        #endregion

        #region Object(s)
        public string GetTableName(TableNameEnum	venumTableName)
        {
            switch(venumTableName)
            {
                case TableNameEnum.IndexValueReference: return ClsIndexValueReferenceDs.DATASET_NAME;  
            }

            return null;
        }

        /// <summary>
        /// Returns the member's own name for values 1 to 8, for example ModifiedOn (7) gives
        /// "ModifiedOn"; anything else gives null.
        /// </summary>
        public string GetColumnName(ColumnNameEnum venumColumnName)
        {
           switch(venumColumnName)
            {
                case ColumnNameEnum.RecNum:         return "RecNum";   
                case ColumnNameEnum.IndexLevel:	    return "IndexLevel";    
                case ColumnNameEnum.Name:			return "Name";  
                case ColumnNameEnum.CreatedBy:      return "CreatedBy";
                case ColumnNameEnum.CreatedOn:      return "CreatedOn";
                case ColumnNameEnum.ModifiedBy:     return "ModifiedBy";
                case ColumnNameEnum.ModifiedOn:     return "ModifiedOn";
                case ColumnNameEnum.RecVersion:     return "RecVersion";
            }

            return null;
        }
        
        #endregion
    }

}

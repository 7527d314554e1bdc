/*
 * Names the document-master table and its columns for a plain DataSet through numbered enums, and
 * converts those numbers to text names. Several enum members are aliases that share a number with
 * another member, so GetTableName and GetColumnName answer with the primary name whichever alias
 * is passed. A separate status enum numbers document states. The DataSet keeps its default name
 * because the constructor passes none.
 */
using System;
using System.Data;

namespace DigiStore.DataSets
{
    public class ClsDocumentDs : DataSet
    {
        
        #region Enum
        /// <summary>
        /// DigiDoc and DigiDocument both equal DocumentMaster, which is 1; they may refer to
        /// DocumentMaster before its declaration because enum members can reference one another in
        /// any order.
        /// </summary>
        public enum TableNameEnum : int
        {
            // Other names used for the table in 003 and 006.
            DigiDoc         = DocumentMaster,
            DigiDocument    = DocumentMaster,
            DocumentMaster	= 1
        }

        public enum ColumnNameEnum : int
        {
            RecNum          = 1,
            OwnerRecNum		= 2,
            OwnerName	    = 3,
            IndexLevel1		= 4,	
            IndexLevel2     = 5,                
            IndexLevel3     = 6,                
            DocGuid         = 7,                
            Name			= 8,
            VersionMajor	= 9,
            VersionMinor	= 10,
            /// <summary>
            /// DocumentDate, ArchiveFlag, LastAccessedOn and the Created columns are absent from
            /// the history column enum, so the same column can carry different numbers in the two
            /// sets: Remark is 12 in both, but StatusID is 14 here and 13 in the history set.
            /// </summary>
            DocumentDate	= 11,   
            Remark			= 12,   
            ArchiveFlag     = 13,
            StatusID        = 14,
            StatusName      = 15,
            IndexLevel4		= 16,
            IndexLevel5		= 17,
            IndexLevel6		= 18,
            IndexLevel7		= 19,
            IndexLevel8		= 20,
            IndexLevel9		= 21, 
            IndexLevel10	= 22, 
            IndexLevel11	= 23, 
            IndexLevel12	= 24,		 
            IndexLevel13	= 25,		 
            LastAccessedOn	= 26,
            PostedBy		= 27,
            PostedOn		= 28,
            CreatedBy		= 29,	
            CreatedOn		= 30,
            ModifiedBy      = 31,   
            ModifiedOn      = 32,                        
            // Other names used for these columns in 003 and 006.
            DigiDocRecNum   = RecNum,
            DigiImageName   = DocGuid,
            DocName         = Name,
            Archive         = ArchiveFlag,
            LastAccessDate  = LastAccessedOn,
            DateAdded       = CreatedOn,
            RecVersion      = 33
        }

        /// <summary>
        /// Numbered 1 to 4 with no zero member, so an unset field of this type, which defaults to
        /// 0, equals none of the named states.
        /// </summary>
        public enum DigiDocumentStatusEnum : int
        {
            Added           = 1,
            Changed         = 2,
            Removed         = 3,
            Unchanged       = 4
        }
        #endregion

        #region Constructors
        public ClsDocumentDs() : base() {}
        #endregion

        #region Object(s)
        /// <summary>
        /// All three table aliases equal 1 and so reach the single case, each returning
        /// "DocumentMaster"; any other value returns null.
        /// </summary>
        public string GetTableName(TableNameEnum venumTableName)
        {

            switch(venumTableName)
            {
             	case TableNameEnum.DocumentMaster:  return "DocumentMaster";  
            }

            return null;
        }
      
        /// <summary>
        /// Matches on the number, not the member name, so an alias yields the primary column name:
        /// DateAdded equals CreatedOn (30) and returns "CreatedOn", and DigiImageName equals
        /// DocGuid (7) and returns "DocGuid". Values outside 1 to 33 return null.
        /// </summary>
        public string GetColumnName(ColumnNameEnum venumColumnName)
        {
           switch(venumColumnName)
            {
                case ColumnNameEnum.RecNum:	            return "RecNum";      
                case ColumnNameEnum.OwnerRecNum:        return "OwnerRecNum";
                case ColumnNameEnum.OwnerName:	        return "OwnerName";  
                case ColumnNameEnum.IndexLevel1:		return "IndexLevel1";
                case ColumnNameEnum.IndexLevel2:        return "IndexLevel2";            
                case ColumnNameEnum.IndexLevel3:        return "IndexLevel3";            
                case ColumnNameEnum.DocGuid:            return "DocGuid";            
                case ColumnNameEnum.Name:	            return "Name";           
                case ColumnNameEnum.VersionMajor:		return "VersionMajor";
                case ColumnNameEnum.VersionMinor:		return "VersionMinor";
                case ColumnNameEnum.DocumentDate:       return "DocumentDate";
                case ColumnNameEnum.Remark:	            return "Remark";           
                case ColumnNameEnum.ArchiveFlag:	    return "ArchiveFlag";
                case ColumnNameEnum.StatusID:		    return "StatusID";
                case ColumnNameEnum.StatusName:		    return "StatusName";
                case ColumnNameEnum.IndexLevel4:		return "IndexLevel4";
                case ColumnNameEnum.IndexLevel5:        return "IndexLevel5";
                case ColumnNameEnum.IndexLevel6:        return "IndexLevel6";
                case ColumnNameEnum.IndexLevel7:		return "IndexLevel7";
                case ColumnNameEnum.IndexLevel8:		return "IndexLevel8";
                case ColumnNameEnum.IndexLevel9:		return "IndexLevel9";
                case ColumnNameEnum.IndexLevel10:		return "IndexLevel10";
                case ColumnNameEnum.IndexLevel11:		return "IndexLevel11";
                case ColumnNameEnum.IndexLevel12:		return "IndexLevel12";
                case ColumnNameEnum.IndexLevel13:		return "IndexLevel13";
                case ColumnNameEnum.LastAccessedOn:     return "LastAccessedOn";     
                case ColumnNameEnum.PostedBy:	        return "PostedBy";    
                case ColumnNameEnum.PostedOn:	        return "PostedOn";    
                case ColumnNameEnum.CreatedBy:          return "CreatedBy";
                case ColumnNameEnum.CreatedOn:          return "CreatedOn";
                case ColumnNameEnum.ModifiedBy:         return "ModifiedBy";
                case ColumnNameEnum.ModifiedOn:         return "ModifiedOn";
                case ColumnNameEnum.RecVersion:         return "RecVersion";
            }

            return null;
        }
        #endregion
    }
}

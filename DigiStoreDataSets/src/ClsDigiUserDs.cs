/*
 * Holds a user's login and data-source settings alongside a DataSet named DigiUser, and maps the
 * numbered table and column enums to their text names. The constructors and property setters only
 * store values. Nothing here opens the connection, checks the credentials or fills a table, so the
 * caller sets Connection and DataSource before other code relies on them. GetTableName and
 * GetColumnName are plain switches over the enums and return null for any value they do not list.
 */
using System;
using System.Data;
using Stubs.OleDb;

namespace DigiStore.DataSets
{
    public class ClsDigiUserDs: DataSet
    {
        /// <summary>
        /// Serves as both the DataSet's name and the table name that GetTableName returns, so
        /// changing it renames both.
        /// </summary>
        private const string DATASET_NAME	    = "DigiUser";

        private string	                    mstrUserID;
        private string	                    mstrPassword;
        private string	                    mstrCompany;
        private string	                    mstrApplication;
        private string	                    mstrLocalServerName;
        private string	                    mstrLocalDatabaseName;
        private OleDbConnection	        msqlcnConnection;
        /// <summary>
        /// Starts as None in both constructors; only the DataSource setter changes it.
        /// </summary>
        private DataSourceTypeEnum		    menumDataSource;
        
        #region Enum
        /// <summary>
        /// AccessDB is an alias of Access, so both have value 2 and compare equal; a switch on this
        /// type can name only one of them.
        /// </summary>
        public enum DataSourceTypeEnum
        {
            None = 0,
            SqlServer = 1,
            Access = 2,
            AccessDB = Access,
        }
        public enum TableNameEnum
        {
            DigiUser		= 1
        }

        /// <summary>
        /// Values run 1 to 15 and then jump to 29 for RecVersion, so ints 16 to 28 cast to this
        /// type name no member, and GetColumnName returns null for them.
        /// </summary>
        public enum ColumnNameEnum
        {
            RecNum          = 1,
            UserID		    = 2,
            DefaultIndexLevel1 = 3,
            DefaultIndexLevel2 = 4,
            DefaultIndexLevel3 = 5,
            DefaultIndexLevel4 = 6,
            DefaultIndexLevel5 = 7,
            DefaultIndexLevel6 = 8,
            DefaultIndexLevel7 = 9,
            DefaultIndexLevel8 = 10,
            DefaultIndexLevel9 = 11,
            DefaultIndexLevel10 = 12,
            DefaultIndexLevel11 = 13,
            DefaultIndexLevel12 = 14,
            DefaultIndexLevel13 = 15,
            RecVersion = 29

        }
        #endregion

        #region Constructors
        /// <summary>
        /// Leaves every string field and the connection null, so the properties return null until
        /// they are set.
        /// </summary>
        public ClsDigiUserDs() : base(DATASET_NAME) 
        {
            menumDataSource= DataSourceTypeEnum.None;
        }

        /// <summary>
        /// Copies each argument into its field as given, with no null or empty checks, and leaves
        /// DataSource at None even when a server and database name are passed.
        /// </summary>
        public ClsDigiUserDs( string vstrUserID, string vstrPassword, string vstrCompany, string vstrApplication, string vstrLocalServerName, string vstrLocalDatabaseName )   : base (DATASET_NAME)
        {
            menumDataSource= DataSourceTypeEnum.None;
            mstrUserID              = vstrUserID;
            mstrPassword            = vstrPassword;
            mstrCompany             = vstrCompany;
            mstrApplication         = vstrApplication;
            mstrLocalServerName     = vstrLocalServerName;
            mstrLocalDatabaseName   = vstrLocalDatabaseName;
       }
        #endregion

        #region Property(s)
        public string UserID
        {
            get
            {
                return mstrUserID;
            }
            set
            {
                mstrUserID = value;
            }
        }

        public string Password 
        {
            get
            {
                return mstrPassword;
            }
            set
            {
                mstrPassword = value;
            }
        }

        public string Company
        {
            get
            {
                return mstrCompany;
            }
            set
            {
                mstrCompany = value;
            }
        }

        public string Application
        {
            get
            {
                return mstrApplication;
            }
            set
            {
                mstrApplication = value;
            }
        }

        public string LocalServerName
        {
            get
            {
                return mstrLocalServerName;
            }
            set
            {
                mstrLocalServerName = value;
            }
        }

        public string LocalDatabaseName
        {
            get
            {
                return mstrLocalDatabaseName;
            }
            set
            {
                mstrLocalDatabaseName = value;
            }
        }

        /// <summary>
        /// Returns whatever the setter stored, which is null until then; this class neither opens
        /// nor disposes the connection.
        /// </summary>
        public OleDbConnection Connection
        {
            get
            {
                return msqlcnConnection;
            }
            set
            {
                msqlcnConnection = value;
            }
        }
        public DataSourceTypeEnum DataSource
        {
            get
            {
                return menumDataSource;
            }
            set
            {
                menumDataSource = value;
            }
        }
        #endregion

        #region Object(s)
        /// <summary>
        /// Only DigiUser maps to a name, the same text the DataSet was constructed with; any other
        /// value cast to the enum gives null.
        /// </summary>
        public string GetTableName(TableNameEnum venumTableName)
        {
            switch(venumTableName)
            {
                case TableNameEnum.DigiUser: return ClsDigiUserDs.DATASET_NAME; 
            }

            return null;
        }
 
        /// <summary>
        /// Returns each member's own name as text, for example UserID (2) gives "UserID"; any
        /// unlisted value, such as 16, falls past the switch to null.
        /// </summary>
        public string GetColumnName(ColumnNameEnum venumColumnName)
        {
           switch(venumColumnName)
            {
                case ColumnNameEnum.RecNum:         return "RecNum";   
                case ColumnNameEnum.UserID:         return "UserID";    
                case ColumnNameEnum.DefaultIndexLevel1:     return "DefaultIndexLevel1";
                case ColumnNameEnum.DefaultIndexLevel2:     return "DefaultIndexLevel2";
                case ColumnNameEnum.DefaultIndexLevel3:     return "DefaultIndexLevel3";
                case ColumnNameEnum.DefaultIndexLevel4:     return "DefaultIndexLevel4";
                case ColumnNameEnum.DefaultIndexLevel5:     return "DefaultIndexLevel5";
                case ColumnNameEnum.DefaultIndexLevel6:     return "DefaultIndexLevel6";
                case ColumnNameEnum.DefaultIndexLevel7:     return "DefaultIndexLevel7";
                case ColumnNameEnum.DefaultIndexLevel8:     return "DefaultIndexLevel8";
                case ColumnNameEnum.DefaultIndexLevel9:     return "DefaultIndexLevel9";
                case ColumnNameEnum.DefaultIndexLevel10:    return "DefaultIndexLevel10";
                case ColumnNameEnum.DefaultIndexLevel11:    return "DefaultIndexLevel11";
                case ColumnNameEnum.DefaultIndexLevel12:    return "DefaultIndexLevel12";
                case ColumnNameEnum.DefaultIndexLevel13:    return "DefaultIndexLevel13";
                case ColumnNameEnum.RecVersion:     return "RecVersion";
            }

            return null;
        }
        #endregion
    }
}

/*
 * Supplies names for a client configuration data set. The constructor fixes the data set's own
 * name, and three lookup methods turn enum values into the table name, a column name or an
 * auto-archive period's display text. Each lookup is a switch that returns a literal string for a
 * known value and null otherwise, so callers must test for null before using the result. Nothing
 * here adds tables or columns or keeps state beyond the name passed to the base constructor. Alias
 * members share a value with another member and resolve to that member's string.
 */
using System;
using System.Data;

namespace DigiStore.DataSets
{
    /// <summary>
    /// The data set is named "ClientConfiguration", but GetTableName gives "Configuration". Use the
    /// method when looking up the table.
    /// </summary>
    public class ClsClientConfigurationDs : DataSet
    {
        /// <summary>
        /// Passed to the DataSet base constructor as the data set's name; it is never used as a
        /// table name, which comes only from GetTableName.
        /// </summary>
        private const string DATASET_NAME   = "ClientConfiguration";

        #region Enum
        /// <summary>
        /// All three option lists start at 1, so 0 is never a valid option. This matters because 0
        /// is what an unset enum field or a cast of an empty value gives.
        /// </summary>
        public enum ScannerOptionEnum : int
        {
            /// <summary>
            /// This class has no name lookup for ScannerOptionEnum or DisplayStyleEnum, unlike
            /// AutoArchivePeriodEnum, so any text for these options has to be built elsewhere.
            /// </summary>
            SinglePageScanner   = 1,
            ADFFeederAppend     = 2,
            ADFFeederReplace    = 3
        }

        /// <summary>
        /// Like the other option lists it begins at 1, so a zero value cast to this enum matches no
        /// member.
        /// </summary>
        public enum DisplayStyleEnum : int
        {
            ListOnly            = 1,
            FreeTextOnly        = 2,
            ListAndFreeText     = 3
        }

        /// <summary>
        /// Values are positions in the list, not month counts. ThreeMonths is 3, but SixMonths is
        /// 4, NineMonths is 5 and OneYear is 6. Map each member to its period explicitly rather
        /// than using the number as months.
        /// </summary>
        public enum AutoArchivePeriodEnum : int
        {
            DISABLED            = 1,
            OneMonth            = 2,
            ThreeMonths         = 3,
            SixMonths           = 4,
            NineMonths          = 5,
            OneYear             = 6
        }

        /// <summary>
        /// C# allows the aliases to refer to Configuration before it is declared, so
        /// ClientConfiguration, MAINTABLE and Configuration are all 1 and are the same value at run
        /// time.
        /// </summary>
        public enum TableNameEnum : int
        {
            /// <summary>
            /// Because the alias equals Configuration, a switch cannot have a separate case for it;
            /// a second case label with the same value will not compile.
            /// </summary>
            ClientConfiguration = Configuration,
            MAINTABLE = Configuration,
         	Configuration	= 1
        }

        /// <summary>
        /// The primary members run without gaps from 1 to 51, each with its own case in
        /// GetColumnName; any value outside 1 to 51, such as 0 or 52, falls through to null.
        /// </summary>
        public enum ColumnNameEnum : int
        {
            RecNum          = 1,
            ScannerOption   = 2,
            /// <summary>
            /// AutoArchivePeriod holds a column name only; the period values themselves are
            /// AutoArchivePeriodEnum members, which GetAutoArchivePeriodName turns into text.
            /// </summary>
            AutoArchivePeriod = 3,
            /// <summary>
            /// Only three index text columns, against thirteen index levels in the document tables.
            /// </summary>
            Index1Text      = 4,    
            Index2Text      = 5,     
            Index3Text      = 6,    
            /// <summary>
            /// Each of the ten user reference slots takes four columns in the order Text, Visible,
            /// Style, Mandatory. The Text member of slot n is 4n + 3, so UserRef1Text is 7,
            /// UserRef10Text is 43 and UserRef10Mandatory is 46. Adding a slot shifts CreatedBy and
            /// everything after it.
            /// </summary>
            UserRef1Text    = 7,    
            UserRef1Visible = 8,        
            UserRef1Style   = 9,      
            UserRef1Mandatory = 10,
            UserRef2Text    = 11,
            UserRef2Visible = 12,
            UserRef2Style   = 13,
            UserRef2Mandatory = 14,
            UserRef3Text    = 15,
            UserRef3Visible = 16,
            UserRef3Style   = 17,
            UserRef3Mandatory = 18,
            UserRef4Text    = 19,
            UserRef4Visible = 20,
            UserRef4Style   = 21,
            UserRef4Mandatory = 22,
            UserRef5Text    = 23,
            UserRef5Visible = 24,
            UserRef5Style   = 25,
            UserRef5Mandatory = 26,
            UserRef6Text    = 27,
            UserRef6Visible = 28,
            UserRef6Style   = 29,
            UserRef6Mandatory = 30,
            UserRef7Text    = 31,
            UserRef7Visible = 32,
            UserRef7Style   = 33,
            UserRef7Mandatory = 34,
            UserRef8Text    = 35,
            UserRef8Visible = 36,
            UserRef8Style   = 37,
            UserRef8Mandatory = 38,
            UserRef9Text    = 39,
            UserRef9Visible = 40,
            UserRef9Style   = 41,
            UserRef9Mandatory = 42,
            UserRef10Text   = 43,
            UserRef10Visible= 44,
            UserRef10Style  = 45,
            UserRef10Mandatory = 46,
            /// <summary>
            /// The four audit columns follow directly after UserRef10Mandatory (46), taking 47 to
            /// 50.
            /// </summary>
            CreatedBy		= 47,
            CreatedOn		= 48,
            ModifiedBy      = 49,
            ModifiedOn      = 50,            
            // The names that the persistent-access layer uses: COLUMNn is the member with value n.
            CLIENTCONFIGURATIONID = RecNum,
            /// <summary>
            /// An alias has the same value as its target, so GetColumnName(COLUMN2) returns
            /// "ScannerOption" and GetColumnName(CLIENTCONFIGURATIONID) returns "RecNum"; the alias
            /// name itself is never produced. Enum.ToString on a shared value may give either name.
            /// </summary>
            COLUMN2 = ScannerOption,
            COLUMN3 = AutoArchivePeriod,
            COLUMN4 = Index1Text,
            COLUMN5 = Index2Text,
            COLUMN6 = Index3Text,
            COLUMN7 = UserRef1Text,
            COLUMN8 = UserRef1Visible,
            COLUMN9 = UserRef1Style,
            COLUMN10 = UserRef1Mandatory,
            COLUMN11 = UserRef2Text,
            COLUMN12 = UserRef2Visible,
            COLUMN13 = UserRef2Style,
            COLUMN14 = UserRef2Mandatory,
            COLUMN15 = UserRef3Text,
            COLUMN16 = UserRef3Visible,
            COLUMN17 = UserRef3Style,
            COLUMN18 = UserRef3Mandatory,
            COLUMN19 = UserRef4Text,
            COLUMN20 = UserRef4Visible,
            COLUMN21 = UserRef4Style,
            COLUMN22 = UserRef4Mandatory,
            COLUMN23 = UserRef5Text,
            COLUMN24 = UserRef5Visible,
            COLUMN25 = UserRef5Style,
            COLUMN26 = UserRef5Mandatory,
            COLUMN27 = UserRef6Text,
            COLUMN28 = UserRef6Visible,
            COLUMN29 = UserRef6Style,
            COLUMN30 = UserRef6Mandatory,
            COLUMN31 = UserRef7Text,
            COLUMN32 = UserRef7Visible,
            COLUMN33 = UserRef7Style,
            COLUMN34 = UserRef7Mandatory,
            COLUMN35 = UserRef8Text,
            COLUMN36 = UserRef8Visible,
            COLUMN37 = UserRef8Style,
            COLUMN38 = UserRef8Mandatory,
            COLUMN39 = UserRef9Text,
            COLUMN40 = UserRef9Visible,
            COLUMN41 = UserRef9Style,
            COLUMN42 = UserRef9Mandatory,
            COLUMN43 = UserRef10Text,
            COLUMN44 = UserRef10Visible,
            COLUMN45 = UserRef10Style,
            COLUMN46 = UserRef10Mandatory,
            /// <summary>
            /// COLUMN47 to COLUMN50 keep the pattern for the audit columns: COLUMN47 is CreatedBy
            /// at 47, and COLUMN50 is ModifiedOn at 50.
            /// </summary>
            COLUMN47 = CreatedBy,
            COLUMN48 = CreatedOn,
            COLUMN49 = ModifiedBy,
            COLUMN50 = ModifiedOn,
            /// <summary>
            /// RecVersion has no COLUMNn alias; it is the only member above 50, and GetColumnName
            /// maps it to "RecVersion".
            /// </summary>
            RecVersion      = 51  
        }
        #endregion

        #region Constructors
        /// <summary>
        /// Only the data set name is set here; the data set starts with no tables.
        /// </summary>
        public ClsClientConfigurationDs() : base(DATASET_NAME) {}
        #endregion

        #region Object(s)
        /// <summary>
        /// Returns null for any value other than Configuration.
        /// </summary>
        public string GetTableName(TableNameEnum	venumTableName)
        {
            // All three TableNameEnum names are 1, so each one reaches this single case and gets
            // "Configuration".
            switch(venumTableName)
            {
                case TableNameEnum.Configuration:	    return "Configuration";  
            }

            // Reached only for a value cast from an integer other than 1, since every named member
            // equals Configuration.
            return null;
        }
   
        /// <summary>
        /// Every member has a case, so null means an undefined value.
        /// </summary>
        public string GetColumnName(ColumnNameEnum venumColumnName)
        {
           // A value and its alias give the same string. For example, COLUMN7 and UserRef1Text are
           // both 7, and both return "UserRef1Text".
           switch(venumColumnName)
            {
                case ColumnNameEnum.RecNum:         	return "RecNum";   
                case ColumnNameEnum.ScannerOption:    	return "ScannerOption";
                case ColumnNameEnum.AutoArchivePeriod:  return "AutoArchivePeriod";
                case ColumnNameEnum.Index1Text:			return "Index1Text";
                case ColumnNameEnum.Index2Text:			return "Index2Text";
                case ColumnNameEnum.Index3Text:			return "Index3Text";
                case ColumnNameEnum.UserRef1Text:       return "UserRef1Text";       
                case ColumnNameEnum.UserRef1Visible:    return "UserRef1Visible";     
                case ColumnNameEnum.UserRef1Style:      return "UserRef1Style";                     
                case ColumnNameEnum.UserRef1Mandatory:  return "UserRef1Mandatory";   
                case ColumnNameEnum.UserRef2Text:       return "UserRef2Text";    
                case ColumnNameEnum.UserRef2Visible:    return "UserRef2Visible";    
                case ColumnNameEnum.UserRef2Style:      return "UserRef2Style";              
                case ColumnNameEnum.UserRef2Mandatory:   return "UserRef2Mandatory";  
                // Slot 3 worked through the four-column layout: Text is 4 × 3 + 3 = 15, then
                // Visible 16, Style 17 and Mandatory 18.
                case ColumnNameEnum.UserRef3Text:        return "UserRef3Text";     
                case ColumnNameEnum.UserRef3Visible:     return "UserRef3Visible";   
                case ColumnNameEnum.UserRef3Style:       return "UserRef3Style";    
                case ColumnNameEnum.UserRef3Mandatory:   return "UserRef3Mandatory";  
                case ColumnNameEnum.UserRef4Text:        return "UserRef4Text";     
                case ColumnNameEnum.UserRef4Visible:     return "UserRef4Visible";   
                case ColumnNameEnum.UserRef4Style:       return "UserRef4Style";     
                case ColumnNameEnum.UserRef4Mandatory:   return "UserRef4Mandatory";  
                case ColumnNameEnum.UserRef5Text:        return "UserRef5Text";      
                case ColumnNameEnum.UserRef5Visible:     return "UserRef5Visible";   
                case ColumnNameEnum.UserRef5Style:       return "UserRef5Style";                     
                case ColumnNameEnum.UserRef5Mandatory:   return "UserRef5Mandatory";  
                case ColumnNameEnum.UserRef6Text:        return "UserRef6Text";      
                case ColumnNameEnum.UserRef6Visible:     return "UserRef6Visible";   
                case ColumnNameEnum.UserRef6Style:       return "UserRef6Style";
                case ColumnNameEnum.UserRef6Mandatory:   return "UserRef6Mandatory";  
                case ColumnNameEnum.UserRef7Text:        return "UserRef7Text";     
                case ColumnNameEnum.UserRef7Visible:     return "UserRef7Visible";   
                case ColumnNameEnum.UserRef7Style:       return "UserRef7Style";    
                case ColumnNameEnum.UserRef7Mandatory:   return "UserRef7Mandatory";  
                case ColumnNameEnum.UserRef8Text:        return "UserRef8Text";     
                case ColumnNameEnum.UserRef8Visible:     return "UserRef8Visible";   
                case ColumnNameEnum.UserRef8Style:       return "UserRef8Style";
                case ColumnNameEnum.UserRef8Mandatory:   return "UserRef8Mandatory";  
                case ColumnNameEnum.UserRef9Text:        return "UserRef9Text";     
                case ColumnNameEnum.UserRef9Visible:     return "UserRef9Visible";   
                case ColumnNameEnum.UserRef9Style:       return "UserRef9Style";
                case ColumnNameEnum.UserRef9Mandatory:   return "UserRef9Mandatory";  
                case ColumnNameEnum.UserRef10Text:       return "UserRef10Text";     
                case ColumnNameEnum.UserRef10Visible:    return "UserRef10Visible";   
                case ColumnNameEnum.UserRef10Style:      return "UserRef10Style";
                case ColumnNameEnum.UserRef10Mandatory:  return "UserRef10Mandatory";  
                // The audit cases come after the forty user reference cases, matching the numeric
                // order 47 to 50.
                case ColumnNameEnum.CreatedBy:          return "CreatedBy";
                case ColumnNameEnum.CreatedOn:          return "CreatedOn";
                case ColumnNameEnum.ModifiedBy:         return "ModifiedBy";
                case ColumnNameEnum.ModifiedOn:         return "ModifiedOn";    
                // RecVersion closes the column range at 51, so a new column placed after it needs
                // both a new member and a case here, or this method returns null for it.
                case ColumnNameEnum.RecVersion:         return "RecVersion";
            }

            // Reached only for integers cast to the enum outside 1 to 51, because every defined
            // value has a case above.
            return null;
        }

        /// <summary>
        /// Returns display text, not member names. "One Month" and the other periods contain
        /// spaces, while DISABLED comes back in capitals. Enum.Parse on the result therefore works
        /// only for DISABLED. Returns null for any undefined value, including 0.
        /// </summary>
        public string GetAutoArchivePeriodName(AutoArchivePeriodEnum venumAutoArchivePeriod)
        {
           // Matches on the enum's position value, so a stored 4 yields "Six Months", not four
           // months.
           switch(venumAutoArchivePeriod)
            {
                // Only this case returns text that is also a member name; every other case returns
                // a spaced phrase.
                case AutoArchivePeriodEnum.DISABLED:	return "DISABLED";
                case AutoArchivePeriodEnum.OneMonth:	return "One Month";
                case AutoArchivePeriodEnum.ThreeMonths:	return "Three Months";
                case AutoArchivePeriodEnum.SixMonths:	return "Six Months";
                case AutoArchivePeriodEnum.NineMonths:	return "Nine Months";
                case AutoArchivePeriodEnum.OneYear:		return "One Year";
            }

            // Also reached for values above 6, such as 7, since the list stops at OneYear.
            return null;
        }
        #endregion

    }
}

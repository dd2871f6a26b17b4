using System;
using Microsoft.VisualBasic;

namespace DBParadox
{
    /// <summary>
    /// Exception for SQL-related errors
    /// </summary>
    public class DbSqlException: DBBase.DbSqlException
    {
        /// <summary>
        /// Initializes error with native error from underlying OS/provider
        /// </summary>
        /// <param name="ErrorMsg">The error MSG.</param>
        /// <param name="ex">The ex.</param>
        public DbSqlException(string ErrorMsg, ref Exception ex) : base(ErrorMsg, ref ex)
        {
        }

        /// <summary>
        /// The message always appends the SQL text and a hint to rebuild the table, so SQLString
        /// shows up verbatim to the user.
        /// </summary>
        public DbSqlException(string ErrorMsg, string SQLString) : base(string.Format("{0}; this error may be caused by a corrupted table; you should be able to rebuild the table using File | Explore Database | Compact/Repair. The SQL string was: {1}", ErrorMsg, SQLString))
        {
        }

        public DbSqlException(string ErrorMsg, string SQLString, ref Exception ex) : base(string.Format("{0}; this error may be caused by a corrupted table; you should be able to rebuild the table using File | Explore Database | Compact/Repair. The SQL string was: {1}", ErrorMsg, SQLString), ref ex)
        {
        }

    }
}

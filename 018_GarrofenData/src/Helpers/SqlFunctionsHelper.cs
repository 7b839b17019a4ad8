/*
 * Methods tied by DbFunction to store functions, so Entity Framework translates calls to them
 * inside LINQ queries into SQL; the C# bodies run only when called outside a query and mirror
 * those functions in memory, passing nulls through where the signature allows.
 */
using System;
using System.Data.Entity;

namespace Garrofen.Data.Helpers
{
    public static class SqlFunctionsHelper
    {
        [DbFunction("SqlServer", "DATALENGTH")]
        public static Int32? DataLength(Byte[] file)
        {
            if (file == null) return null;

            return file.Length;
        }

        [DbFunction("Edm", "TruncateTime")]
        public static DateTime TruncateTime(DateTime date)
        {
            return date.Date;
        }

        [DbFunction("Edm", "TruncateTime")]
        public static DateTime? TruncateTime(DateTime? date)
        {
            if (date == null) return null;

            return date.Value.Date;
        }

        [DbFunction("Edm", "AddDays")]
        public static DateTime? AddDays(DateTime date, Int32? numberOfDays)
        {
            return date.AddDays(numberOfDays ?? 0);
        }

        [DbFunction("Edm", "DiffDays")]
        public static Int32? DiffDays(DateTime? startDate, DateTime? endDate)
        {
            // Outside a query a null date throws from Value; partial days are dropped, so 1 Mar
            // 08:00 to 3 Mar 07:00 gives 1.
            return (Int32) (endDate.Value - startDate.Value).Days;
        }
    }
}

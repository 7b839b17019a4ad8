using System;
using System.Collections;
using System.Data.Common;
using System.Data.Entity.Infrastructure.Interception;
using System.Globalization;

namespace SqlServerStandIn
{
    /// <summary>
    /// EF reader interceptor (added by MariaDbProviderServices): MariaDB types a column of nested UNIONs that is NULL in every
    /// branch of an inner one as binary(0), and the outer UNION with a number then as text (EF's queries of several Includes,
    /// e.g. HerberekenAnnulering's reservation with its payments). MySql.Data.Entity's reader turns such text into the number
    /// the query expects in the current culture, so under nl-NL "150.00" read 15000; SQL Server keeps the number type. The
    /// reads that convert run in the invariant culture.
    /// </summary>
    public class InvariantNumberInterceptor : DbCommandInterceptor
    {
        public override void ReaderExecuted(DbCommand command, DbCommandInterceptionContext<DbDataReader> interceptionContext)
        {
            if (interceptionContext.Result != null) interceptionContext.Result = new InvariantNumberReader(interceptionContext.Result);
        }
    }

    class InvariantNumberReader : DbDataReader
    {
        readonly DbDataReader inner;
        public InvariantNumberReader(DbDataReader inner) { this.inner = inner; }

        static T Invariant<T>(Func<T> read)
        {
            var thread = System.Threading.Thread.CurrentThread;
            var culture = thread.CurrentCulture;
            thread.CurrentCulture = CultureInfo.InvariantCulture;
            try { return read(); } finally { thread.CurrentCulture = culture; }
        }
        public override decimal GetDecimal(int ordinal) => Invariant(() => inner.GetDecimal(ordinal));
        public override double GetDouble(int ordinal) => Invariant(() => inner.GetDouble(ordinal));
        public override float GetFloat(int ordinal) => Invariant(() => inner.GetFloat(ordinal));
        public override object GetValue(int ordinal) => Invariant(() => inner.GetValue(ordinal));
        public override int GetValues(object[] values) => Invariant(() => inner.GetValues(values));

        public override int Depth => inner.Depth;
        public override int FieldCount => inner.FieldCount;
        public override bool HasRows => inner.HasRows;
        public override bool IsClosed => inner.IsClosed;
        public override int RecordsAffected => inner.RecordsAffected;
        public override object this[int ordinal] => GetValue(ordinal);
        public override object this[string name] => GetValue(GetOrdinal(name));
        public override bool GetBoolean(int ordinal) => inner.GetBoolean(ordinal);
        public override byte GetByte(int ordinal) => inner.GetByte(ordinal);
        public override long GetBytes(int ordinal, long dataOffset, byte[] buffer, int bufferOffset, int length) => inner.GetBytes(ordinal, dataOffset, buffer, bufferOffset, length);
        public override char GetChar(int ordinal) => inner.GetChar(ordinal);
        public override long GetChars(int ordinal, long dataOffset, char[] buffer, int bufferOffset, int length) => inner.GetChars(ordinal, dataOffset, buffer, bufferOffset, length);
        public override string GetDataTypeName(int ordinal) => inner.GetDataTypeName(ordinal);
        public override DateTime GetDateTime(int ordinal) => inner.GetDateTime(ordinal);
        public override IEnumerator GetEnumerator() => inner.GetEnumerator();
        public override Type GetFieldType(int ordinal) => inner.GetFieldType(ordinal);
        public override Guid GetGuid(int ordinal) => inner.GetGuid(ordinal);
        public override short GetInt16(int ordinal) => inner.GetInt16(ordinal);
        public override int GetInt32(int ordinal) => inner.GetInt32(ordinal);
        public override long GetInt64(int ordinal) => inner.GetInt64(ordinal);
        public override string GetName(int ordinal) => inner.GetName(ordinal);
        public override int GetOrdinal(string name) => inner.GetOrdinal(name);
        public override string GetString(int ordinal) => inner.GetString(ordinal);
        public override bool IsDBNull(int ordinal) => inner.IsDBNull(ordinal);
        public override bool NextResult() => inner.NextResult();
        public override bool Read() => inner.Read();
        public override void Close() => inner.Close();
        protected override void Dispose(bool disposing) { if (disposing) inner.Dispose(); }
    }
}

using System;
using System.ComponentModel;
using System.Collections.Generic;

namespace DevExpress.Data
{
    /// <summary>A column (field) an expression editor offers, with its child columns.</summary>
    public interface IDataColumnInfo
    {
        string Caption { get; }
        List<IDataColumnInfo> Columns { get; }
        DataControllerBase Controller { get; }
        string FieldName { get; }
        Type FieldType { get; }
        string Name { get; }
        string UnboundExpression { get; }
    }
}

// Stand-in for the vendor framework (DevExpress XPO): the table-level data store API (tables, columns, select/update statements).
using DevExpress.Data.Filtering;
using DevExpress.Xpo.Metadata;

namespace DevExpress.Xpo.DB;

public enum AutoCreateOption { None, DatabaseAndSchema, SchemaOnly, SchemaAlreadyExists }

public enum DBColumnType { Unknown, Boolean, Byte, SByte, Char, Decimal, Double, Single, Int32, UInt32, Int16, UInt16, Int64, UInt64, String, DateTime, Guid, TimeSpan, ByteArray, DateOnly, TimeOnly }

public sealed class DBColumn {
    public DBColumn() { }
    public DBColumn(string name, bool isKey, string dbTypeName, int size, DBColumnType type) {
        Name = name; IsKey = isKey; DBTypeName = dbTypeName; Size = size; ColumnType = type;
    }
    public string Name { get; set; }
    public bool IsKey { get; set; }
    public bool IsIdentity { get; set; }
    public string DBTypeName { get; set; }
    public int Size { get; set; }
    public DBColumnType ColumnType { get; set; }

    public static DBColumnType GetColumnType(Type type) {
        type = Nullable.GetUnderlyingType(type) ?? type;
        if (type.IsEnum) return DBColumnType.Int32;
        return Type.GetTypeCode(type) switch {
            TypeCode.Boolean => DBColumnType.Boolean, TypeCode.Byte => DBColumnType.Byte, TypeCode.SByte => DBColumnType.SByte,
            TypeCode.Char => DBColumnType.Char, TypeCode.Decimal => DBColumnType.Decimal, TypeCode.Double => DBColumnType.Double,
            TypeCode.Single => DBColumnType.Single, TypeCode.Int32 => DBColumnType.Int32, TypeCode.UInt32 => DBColumnType.UInt32,
            TypeCode.Int16 => DBColumnType.Int16, TypeCode.UInt16 => DBColumnType.UInt16, TypeCode.Int64 => DBColumnType.Int64,
            TypeCode.UInt64 => DBColumnType.UInt64, TypeCode.String => DBColumnType.String, TypeCode.DateTime => DBColumnType.DateTime,
            _ => type == typeof(Guid) ? DBColumnType.Guid : type == typeof(TimeSpan) ? DBColumnType.TimeSpan
               : type == typeof(byte[]) ? DBColumnType.ByteArray : DBColumnType.Unknown
        };
    }
}

public sealed class DBPrimaryKey {
    public DBPrimaryKey(IEnumerable<string> columns) { Columns = columns.ToList(); }
    public List<string> Columns { get; }
}

/// <summary>A table: its name and columns, as made from the persistent classes mapped to it.</summary>
public sealed class DBTable {
    public DBTable() { }
    public DBTable(string name) { Name = name; }
    public string Name { get; set; }
    /// <summary>
    /// Only columns and a primary key are kept on a table in this stub; the real DBTable also
    /// carries lists of indexes and foreign keys.
    /// </summary>
    public List<DBColumn> Columns { get; } = new();
    public DBPrimaryKey PrimaryKey { get; set; }

    public DBColumn GetColumn(string columnName) => Columns.FirstOrDefault(c => c.Name == columnName);

    /// <summary>Name of the column that tells which class a row belongs to (an XPObjectType id).</summary>
    public const string ObjectTypeColumn = "ObjectType";

    /// <summary>The table of a class that owns one: the columns of its members and of every registered class mapped into it
    /// (MapInheritance ParentTable), then the ObjectType column.</summary>
    internal static DBTable ForClass(XPClassInfo classInfo) {
        var table = new DBTable(classInfo.TableName);
        var classes = new[] { classInfo }.Concat(classInfo.Dictionary.RegisteredClasses
            .Where(c => c != classInfo && c.IsPersistent && c.TableMapType == classInfo).OrderBy(c => c.FullName, StringComparer.Ordinal));
        foreach (var c in classes)
            foreach (var m in c.PersistentProperties) {
                if (table.GetColumn(m.MappingField) != null) continue;
                table.Columns.Add(new DBColumn(m.MappingField, m.IsKey, m.MappingFieldDBTypeName,
                    m.StorageType == typeof(string) ? m.MappingFieldSize : 0, DBColumn.GetColumnType(m.StorageType)));
            }
        if (table.GetColumn(ObjectTypeColumn) is null) table.Columns.Add(new DBColumn(ObjectTypeColumn, false, null, 0, DBColumnType.Int32));
        if (classInfo.KeyProperty is { } key) table.PrimaryKey = new DBPrimaryKey([key.MappingField]);
        return table;
    }

    public override string ToString() => Name;
}

/// <summary>A column of a table in a statement, addressed by the node alias of the statement.</summary>
public sealed class QueryOperand : OperandProperty {
    public QueryOperand() { }
    public QueryOperand(string columnName, string nodeAlias) : base(columnName) { NodeAlias = nodeAlias; }
    public QueryOperand(DBColumn column, string nodeAlias) : this(column.Name, nodeAlias) { ColumnType = column.ColumnType; }
    public string ColumnName => PropertyName;
    public string NodeAlias { get; set; }
    public DBColumnType ColumnType { get; set; }
}

public abstract class BaseStatement {
    protected BaseStatement(DBTable table, string alias) { Table = table; Alias = alias; }
    public DBTable Table { get; set; }
    public string Alias { get; set; }
    public CriteriaOperatorCollection Operands { get; } = new();
    public CriteriaOperator Condition { get; set; }
}

public sealed class SelectStatement : BaseStatement {
    public SelectStatement() : base(null, null) { }
    public SelectStatement(DBTable table, string alias) : base(table, alias) { }
    /// <summary>
    /// The only paging or shaping setting in this stub is a row limit; the real SelectStatement
    /// also carries skipped records, sort and group properties, a group condition and joined
    /// sub-nodes.
    /// </summary>
    public int TopSelectedRecords { get; set; }
}

public abstract class ModificationStatement : BaseStatement {
    protected ModificationStatement(DBTable table, string alias) : base(table, alias) { }
    /// <summary>The values assigned to the columns in <see cref="BaseStatement.Operands"/>, in the same order.</summary>
    public List<OperandValue> Parameters { get; } = new();
}

public sealed class InsertStatement : ModificationStatement {
    public InsertStatement(DBTable table, string alias) : base(table, alias) { }
}

public sealed class UpdateStatement : ModificationStatement {
    public UpdateStatement(DBTable table, string alias) : base(table, alias) { }
}

public sealed class DeleteStatement : ModificationStatement {
    public DeleteStatement(DBTable table, string alias) : base(table, alias) { }
}

public sealed class SelectStatementResultRow {
    public SelectStatementResultRow(object[] values) { Values = values; }
    public object[] Values { get; }
}

public sealed class SelectStatementResult {
    public SelectStatementResult(IEnumerable<SelectStatementResultRow> rows) { Rows = rows.ToArray(); }
    public SelectStatementResultRow[] Rows { get; }
}

public sealed class SelectedData {
    public SelectedData(params SelectStatementResult[] resultSet) { ResultSet = resultSet; }
    public SelectStatementResult[] ResultSet { get; }
}

public sealed class ModificationResult {
    public ModificationResult(int rowsAffected) { RowsAffected = rowsAffected; }
    public int RowsAffected { get; }
}

/// <summary>The table-level store: reads columns of rows that fit a condition and changes rows.</summary>
public interface IDataStore {
    /// <summary>
    /// The real IDataStore also declares UpdateSchema over a set of DBTable objects, which this
    /// stub leaves out.
    /// </summary>
    AutoCreateOption AutoCreateOption { get; }
    SelectedData SelectData(params SelectStatement[] selects);
    ModificationResult ModifyData(params ModificationStatement[] dmlStatements);
}

// Stand-in for the vendor framework (DevExpress XPO): the PostgreSQL store (through Npgsql): tables made from the classes, objects read and written with parameters, raw SQL and table-level statements.
using System.Data.Common;
using System.Globalization;
using System.Text;
using DevExpress.Data.Filtering;
using DevExpress.Xpo.Metadata;
using Npgsql;
using NpgsqlTypes;

namespace DevExpress.Xpo.DB;

/// <summary>
/// Keeps objects in PostgreSQL. A class's rows live in the table of its <see cref="XPClassInfo.TableMapType"/>
/// ([Persistent] name, else the class name); a column per persistent member (its [Persistent] name, else the member
/// name; [Size], [DbType]; a reference as the key of the referenced object; the ValueConverter's stored form);
/// OptimisticLockField and GCRecord; ObjectType (an id in the XPObjectType table) tells the class of a row. A
/// many-to-many association has a link table named after the association, with one key column per side named after
/// the collection member that lists that side. With AutoCreateOption DatabaseAndSchema or SchemaOnly a class's table
/// is made (or given its missing columns) before the class is first read or written; UpdateSchema does it for the
/// classes given. Every value goes to the server as a parameter.
/// </summary>
public class PostgreSqlConnectionProvider : IDataStore, IObjectStore, IDisposable {
    public const string XpoProviderTypeString = "Postgres";
    const string ObjectTypeTable = "XPObjectType";

    readonly object sync = new();
    // table name -> column name -> PostgreSQL data type, as the server reports them
    readonly Dictionary<string, Dictionary<string, string>> knownTables = new();
    readonly HashSet<XPClassInfo> ensuredClasses = new();
    readonly HashSet<string> ensuredLinks = new();
    readonly Dictionary<string, int> typeIds = new();
    readonly Dictionary<int, string> typeNames = new();
    readonly Dictionary<string, Type> resolvedTypes = new();
    readonly Random gcRandom = new();
    bool objectTypeTableReady;

    /// <summary>
    /// This stub takes a connection string and opens a new Npgsql connection for each call; the
    /// real provider is built around an IDbConnection it is given.
    /// </summary>
    public PostgreSqlConnectionProvider(string connectionString, AutoCreateOption autoCreateOption) {
        ConnectionString = ToNpgsqlConnectionString(connectionString);
        AutoCreateOption = autoCreateOption;
    }

    public string ConnectionString { get; }
    public AutoCreateOption AutoCreateOption { get; }
    bool CanCreateSchema => AutoCreateOption is AutoCreateOption.DatabaseAndSchema or AutoCreateOption.SchemaOnly;

    /// <summary>An XPO-style PostgreSQL connection string ("XpoProvider=Postgres;Server=…;User ID=…;Password=…;Database=…").</summary>
    public static string GetConnectionString(string server, int port, string userId, string password, string database) =>
        $"XpoProvider={XpoProviderTypeString};{new NpgsqlConnectionStringBuilder { Host = server, Port = port, Username = userId, Password = password, Database = database }}";

    static string ToNpgsqlConnectionString(string connectionString) {
        if (string.IsNullOrWhiteSpace(connectionString)) throw new ArgumentException("A PostgreSQL connection string is needed.", nameof(connectionString));
        var parts = new DbConnectionStringBuilder { ConnectionString = connectionString };
        if (parts.TryGetValue("XpoProvider", out var provider)) {
            if (!string.Equals(Convert.ToString(provider, CultureInfo.InvariantCulture), XpoProviderTypeString, StringComparison.OrdinalIgnoreCase))
                throw new NotSupportedException($"Only PostgreSQL connection strings are kept by this stand-in, not XpoProvider={provider}.");
            parts.Remove("XpoProvider");
        }
        return new NpgsqlConnectionStringBuilder(parts.ConnectionString).ConnectionString;
    }

    NpgsqlConnection Open() {
        var connection = new NpgsqlConnection(ConnectionString);
        try {
            connection.Open();
        } catch (PostgresException e) when (e.SqlState == PostgresErrorCodes.InvalidCatalogName && AutoCreateOption == AutoCreateOption.DatabaseAndSchema) {
            connection.Dispose();
            CreateDatabase();
            connection = new NpgsqlConnection(ConnectionString);
            connection.Open();
        }
        return connection;
    }

    void CreateDatabase() {
        var target = new NpgsqlConnectionStringBuilder(ConnectionString);
        var maintenance = new NpgsqlConnectionStringBuilder(ConnectionString) { Database = "postgres", Pooling = false };
        using var connection = new NpgsqlConnection(maintenance.ConnectionString);
        connection.Open();
        using var command = new NpgsqlCommand($"CREATE DATABASE {Q(target.Database)}", connection);
        command.ExecuteNonQuery();
    }

    /// <summary>
    /// The body is empty here because no connection outlives a call. The real provider holds its
    /// connection, and its Dispose releases it.
    /// </summary>
    public void Dispose() { }

    internal static string Q(string identifier) => "\"" + identifier.Replace("\"", "\"\"") + "\"";

    // ---- classes and tables ----

    /// <summary>The class owning the table the class's rows are kept in.</summary>
    static XPClassInfo TableOwner(XPClassInfo classInfo) {
        var owner = classInfo.TableMapType ?? throw new InvalidOperationException($"{classInfo.FullName} is not persistent.");
        for (var b = owner.BaseClass; b != null; b = b.BaseClass)
            if (b.IsPersistent)
                throw new NotSupportedException($"{classInfo.FullName} keeps its own table under the persistent {b.FullName}; this store keeps a class hierarchy in one table (MapInheritance ParentTable).");
        return owner;
    }

    sealed class TableLayout {
        public DBTable Table;
        public XPClassInfo Owner;
        public string KeyColumn;
        public HashSet<string> DelayedColumns;
    }

    readonly Dictionary<XPClassInfo, (int version, TableLayout layout)> layouts = new();

    TableLayout Layout(XPClassInfo classInfo) {
        var owner = TableOwner(classInfo);
        lock (sync) {
            if (layouts.TryGetValue(owner, out var cached) && cached.version == owner.Dictionary.Version) return cached.layout;
        }
        var table = owner.Table;
        var key = owner.KeyProperty ?? throw new InvalidOperationException($"{owner.FullName} has no key member.");
        var delayed = new HashSet<string>(owner.Dictionary.RegisteredClasses.Where(c => c.IsPersistent && c.TableMapType == owner)
            .SelectMany(c => c.PersistentProperties).Where(m => m.IsDelayed).Select(m => m.MappingField));
        var layout = new TableLayout { Table = table, Owner = owner, KeyColumn = key.MappingField, DelayedColumns = delayed };
        lock (sync) layouts[owner] = (owner.Dictionary.Version, layout);
        return layout;
    }

    /// <summary>Before a class is used: with schema creation allowed its table gets made or extended, else its columns are read.</summary>
    void EnsureClass(XPClassInfo classInfo) {
        lock (sync) {
            if (ensuredClasses.Contains(classInfo)) return;
        }
        if (CanCreateSchema) UpdateSchemaCore([classInfo]);
        else {
            using var connection = Open();
            lock (sync) {
                var name = Layout(classInfo).Table.Name;
                knownTables[name] = ReadColumns(connection, name);
                LoadObjectTypes(connection);
                ensuredClasses.Add(classInfo);
            }
        }
    }

    void EnsureLink(LinkTable link) {
        lock (sync) {
            if (ensuredLinks.Contains(link.Name) || !CanCreateSchema) return;
        }
        using var connection = Open();
        lock (sync) CreateLinkTable(connection, link);
    }

    void IObjectStore.UpdateSchema(IEnumerable<XPClassInfo> classes) => UpdateSchemaCore(classes.Where(c => c.IsPersistent).ToList());

    void UpdateSchemaCore(IReadOnlyCollection<XPClassInfo> classes) {
        using var connection = Open();
        lock (sync) {
            EnsureObjectTypeTable(connection);
            foreach (var owner in classes.Select(TableOwner).Distinct()) CreateOrExtendTable(connection, owner);
            foreach (var c in classes) {
                foreach (var m in c.CollectionProperties.Where(m => m.IsManyToMany)) CreateLinkTable(connection, LinkTable.For(m));
                ensuredClasses.Add(c);
            }
        }
    }

    static Dictionary<string, string> ReadColumns(NpgsqlConnection connection, string table) {
        using var command = new NpgsqlCommand(
            "SELECT column_name, data_type FROM information_schema.columns WHERE table_schema = current_schema() AND table_name = @table", connection);
        command.Parameters.AddWithValue("table", table);
        var columns = new Dictionary<string, string>(StringComparer.Ordinal);
        using var reader = command.ExecuteReader();
        while (reader.Read()) columns[reader.GetString(0)] = reader.GetString(1);
        return columns;
    }

    static void Execute(NpgsqlConnection connection, string sql, NpgsqlTransaction transaction = null) {
        using var command = new NpgsqlCommand(sql, connection, transaction);
        command.ExecuteNonQuery();
    }

    void CreateOrExtendTable(NpgsqlConnection connection, XPClassInfo owner) {
        var layout = Layout(owner);
        var table = layout.Table;
        var existing = ReadColumns(connection, table.Name);
        if (existing.Count == 0) {
            var columns = table.Columns.Select(c => Q(c.Name) + " " + SqlType(c) + (c.Name == layout.KeyColumn ? " NOT NULL" : ""));
            Execute(connection, $"CREATE TABLE IF NOT EXISTS {Q(table.Name)} ({string.Join(", ", columns)}, CONSTRAINT {Q(IndexName("PK", table.Name, ""))} PRIMARY KEY ({Q(layout.KeyColumn)}))");
        } else {
            foreach (var c in table.Columns.Where(c => !existing.ContainsKey(c.Name)))
                Execute(connection, $"ALTER TABLE {Q(table.Name)} ADD COLUMN IF NOT EXISTS {Q(c.Name)} {SqlType(c)}");
        }
        // Indexes: each reference column (association loads go by it), and the [Indexed] members (unique among live rows).
        var classes = owner.Dictionary.RegisteredClasses.Where(c => c.IsPersistent && c.TableMapType == owner).ToList();
        foreach (var m in classes.SelectMany(c => c.PersistentProperties).Where(m => !m.IsService && !m.IsKey).GroupBy(m => m.MappingField).Select(g => g.First())) {
            var indexed = m.FindAttribute<IndexedAttribute>();
            if (indexed is null && m.ReferenceType is null) continue;
            var fields = new[] { m.MappingField }.Concat(indexed?.AdditionalFields.Select(f => m.Owner.GetMember(f).MappingField) ?? []).ToList();
            bool unique = indexed?.Unique == true;
            var name = indexed?.Name ?? IndexName(unique ? "u" : "i", table.Name, string.Join("", fields));
            Execute(connection, $"CREATE {(unique ? "UNIQUE " : "")}INDEX IF NOT EXISTS {Q(name)} ON {Q(table.Name)} ({string.Join(", ", fields.Select(Q))})"
                + (unique ? $" WHERE {Q(ServiceMember.GCRecord)} IS NULL" : ""));
        }
        knownTables[table.Name] = ReadColumns(connection, table.Name);
    }

    /// <summary>PostgreSQL keeps 63 bytes of a name: longer names are cut and marked with a hash of the whole.</summary>
    static string IndexName(string prefix, string table, string fields) {
        var name = prefix + fields + "_" + table;
        if (Encoding.UTF8.GetByteCount(name) <= 63) return name;
        var hash = (uint)name.Aggregate(17, (h, ch) => unchecked(h * 31 + ch));
        return name.Substring(0, 50) + "_" + hash.ToString("x8", CultureInfo.InvariantCulture);
    }

    static string SqlType(DBColumn c) {
        if (!string.IsNullOrEmpty(c.DBTypeName)) return c.DBTypeName;
        return c.ColumnType switch {
            DBColumnType.Boolean => "boolean",
            DBColumnType.Byte or DBColumnType.SByte or DBColumnType.Int16 => "smallint",
            DBColumnType.UInt16 or DBColumnType.Int32 => "integer",
            DBColumnType.UInt32 or DBColumnType.Int64 => "bigint",
            DBColumnType.UInt64 => "numeric(20,0)",
            DBColumnType.Char => "char(1)",
            DBColumnType.Decimal => "numeric(28,8)",
            DBColumnType.Double => "double precision",
            DBColumnType.Single => "real",
            DBColumnType.String => c.Size > 0 && c.Size <= 10485760 ? $"varchar({c.Size})" : "text",
            DBColumnType.DateTime => "timestamp",
            DBColumnType.Guid => "uuid",
            DBColumnType.TimeSpan => "interval",
            DBColumnType.ByteArray => "bytea",
            _ => throw new NotSupportedException($"Column {c.Name}: no PostgreSQL type for {c.ColumnType}."),
        };
    }

    void CreateLinkTable(NpgsqlConnection connection, LinkTable link) {
        if (ensuredLinks.Contains(link.Name)) return;
        var (firstColumn, secondColumn) = LinkColumns(link);
        var firstKey = TableOwner(link.First.Owner).KeyProperty;
        var secondKey = TableOwner(link.Second.Owner).KeyProperty;
        string KeyType(XPMemberInfo key) => SqlType(new DBColumn(key.MappingField, false, null, key.MappingFieldSize, DBColumn.GetColumnType(key.StorageType)));
        Execute(connection, $"CREATE TABLE IF NOT EXISTS {Q(link.Name)} ({Q("OID")} serial PRIMARY KEY, {Q(firstColumn)} {KeyType(firstKey)}, {Q(secondColumn)} {KeyType(secondKey)}, {Q(ServiceMember.OptimisticLockField)} integer)");
        Execute(connection, $"CREATE INDEX IF NOT EXISTS {Q(IndexName("i", link.Name, firstColumn))} ON {Q(link.Name)} ({Q(firstColumn)})");
        Execute(connection, $"CREATE INDEX IF NOT EXISTS {Q(IndexName("i", link.Name, secondColumn))} ON {Q(link.Name)} ({Q(secondColumn)})");
        ensuredLinks.Add(link.Name);
    }

    /// <summary>The column holding the key of First's owner is named after the collection that lists those owners (Second), and the other way round.</summary>
    static (string firstKeyColumn, string secondKeyColumn) LinkColumns(LinkTable link) {
        string first = link.Second.Name, second = link.First.Name;
        if (first == second) { first += "1"; second += "2"; }
        return (first, second);
    }

    // ---- object types ----

    void EnsureObjectTypeTable(NpgsqlConnection connection) {
        if (objectTypeTableReady) return;
        Execute(connection, $"CREATE TABLE IF NOT EXISTS {Q(ObjectTypeTable)} ({Q("OID")} serial PRIMARY KEY, {Q("TypeName")} varchar(254) UNIQUE, {Q("AssemblyName")} varchar(254))");
        LoadObjectTypes(connection);
    }

    void LoadObjectTypes(NpgsqlConnection connection) {
        if (ReadColumns(connection, ObjectTypeTable).Count == 0) return;
        using var command = new NpgsqlCommand($"SELECT {Q("OID")}, {Q("TypeName")} FROM {Q(ObjectTypeTable)}", connection);
        using var reader = command.ExecuteReader();
        while (reader.Read()) {
            typeIds[reader.GetString(1)] = reader.GetInt32(0);
            typeNames[reader.GetInt32(0)] = reader.GetString(1);
        }
        objectTypeTableReady = true;
    }

    int TypeId(NpgsqlConnection connection, XPClassInfo classInfo) {
        lock (sync) {
            if (typeIds.TryGetValue(classInfo.FullName, out var known)) return known;
        }
        using (var insert = new NpgsqlCommand(
            $"INSERT INTO {Q(ObjectTypeTable)} ({Q("TypeName")}, {Q("AssemblyName")}) VALUES (@name, @assembly) ON CONFLICT ({Q("TypeName")}) DO NOTHING", connection)) {
            insert.Parameters.AddWithValue("name", classInfo.FullName);
            insert.Parameters.AddWithValue("assembly", classInfo.ClassType.Assembly.GetName().Name);
            insert.ExecuteNonQuery();
        }
        using var select = new NpgsqlCommand($"SELECT {Q("OID")} FROM {Q(ObjectTypeTable)} WHERE {Q("TypeName")} = @name", connection);
        select.Parameters.AddWithValue("name", classInfo.FullName);
        var id = Convert.ToInt32(select.ExecuteScalar(), CultureInfo.InvariantCulture);
        lock (sync) { typeIds[classInfo.FullName] = id; typeNames[id] = classInfo.FullName; }
        return id;
    }

    /// <summary>The class of a row: its ObjectType, or the table's class for a row written without one.</summary>
    XPClassInfo ClassOfRow(NpgsqlConnection connection, XPClassInfo owner, object objectType) {
        if (objectType is null) return owner;
        int id = Convert.ToInt32(objectType, CultureInfo.InvariantCulture);
        string name;
        lock (sync) {
            if (!typeNames.TryGetValue(id, out name)) { LoadObjectTypes(connection); typeNames.TryGetValue(id, out name); }
            if (name is null) return null;
            if (!resolvedTypes.TryGetValue(name, out var type)) {
                type = owner.Dictionary.RegisteredClasses.FirstOrDefault(c => c.FullName == name)?.ClassType
                    ?? AppDomain.CurrentDomain.GetAssemblies().Where(a => !a.IsDynamic).Select(a => a.GetType(name, false)).FirstOrDefault(t => t != null);
                resolvedTypes[name] = type;
            }
            return type is null ? null : owner.Dictionary.QueryClassInfo(type);
        }
    }

    // ---- reading objects ----

    List<ObjectRecord> SelectRecords(XPClassInfo classInfo, string condition, params (string name, object value)[] parameters) {
        EnsureClass(classInfo);
        var layout = Layout(classInfo);
        using var connection = Open();
        Dictionary<string, string> columns;
        lock (sync) {
            if (!knownTables.TryGetValue(layout.Table.Name, out columns) || columns.Count == 0) {
                columns = ReadColumns(connection, layout.Table.Name);
                if (columns.Count == 0) throw new InvalidOperationException($"The table {layout.Table.Name} of {classInfo.FullName} does not exist; update the database schema.");
                knownTables[layout.Table.Name] = columns;
            }
        }
        var selected = columns.Keys.Where(c => !layout.DelayedColumns.Contains(c)).ToList();
        var sql = $"SELECT {string.Join(", ", selected.Select(Q))} FROM {Q(layout.Table.Name)} WHERE {Q(ServiceMember.GCRecord)} IS NULL" + (condition is null ? "" : " AND " + condition);
        var rows = new List<object[]>();
        using (var command = new NpgsqlCommand(sql, connection)) {
            foreach (var (name, value) in parameters) command.Parameters.Add(Parameter(name, value, null));
            using var reader = command.ExecuteReader();
            while (reader.Read()) {
                var row = new object[selected.Count];
                reader.GetValues(row);
                rows.Add(row);
            }
        }
        var index = selected.Select((c, i) => (c, i)).ToDictionary(p => p.c, p => p.i, StringComparer.Ordinal);
        int keyIndex = index[layout.KeyColumn], typeIndex = index.TryGetValue(DBTable.ObjectTypeColumn, out var t) ? t : -1;
        var records = new List<ObjectRecord>();
        foreach (var row in rows) {
            for (int i = 0; i < row.Length; i++) if (row[i] is DBNull) row[i] = null;
            var rowClass = ClassOfRow(connection, layout.Owner, typeIndex < 0 ? null : row[typeIndex]);
            if (rowClass is null || !rowClass.IsAssignableTo(classInfo)) continue;
            var values = new Dictionary<string, object>();
            foreach (var m in rowClass.PersistentProperties)
                if (index.TryGetValue(m.MappingField, out var i)) values[m.Name] = row[i];
            records.Add(new ObjectRecord(rowClass, row[keyIndex], values));
        }
        return records;
    }

    IEnumerable<ObjectRecord> IObjectStore.Select(XPClassInfo classInfo) => SelectRecords(classInfo, null);

    ObjectRecord IObjectStore.SelectByKey(XPClassInfo classInfo, object key) =>
        SelectRecords(classInfo, $"{Q(Layout(classInfo).KeyColumn)} = @key", ("key", key)).FirstOrDefault();

    IEnumerable<ObjectRecord> IObjectStore.SelectByReference(XPClassInfo classInfo, XPMemberInfo referenceMember, object ownerKey) =>
        SelectRecords(classInfo, $"{Q(referenceMember.MappingField)} = @owner", ("owner", ownerKey));

    object IObjectStore.SelectDelayed(XPClassInfo classInfo, object key, XPMemberInfo member) {
        EnsureClass(classInfo);
        var layout = Layout(classInfo);
        using var connection = Open();
        using var command = new NpgsqlCommand($"SELECT {Q(member.MappingField)} FROM {Q(layout.Table.Name)} WHERE {Q(layout.KeyColumn)} = @key", connection);
        command.Parameters.Add(Parameter("key", key, null));
        var value = command.ExecuteScalar();
        return value is DBNull ? null : value;
    }

    IEnumerable<object> IObjectStore.SelectLinkedKeys(LinkTable link, XPMemberInfo ownerMember, object ownerKey) {
        EnsureLink(link);
        var (firstColumn, secondColumn) = LinkColumns(link);
        bool ownerIsFirst = ownerMember == link.First;
        using var connection = Open();
        using var command = new NpgsqlCommand(
            $"SELECT {Q(ownerIsFirst ? secondColumn : firstColumn)} FROM {Q(link.Name)} WHERE {Q(ownerIsFirst ? firstColumn : secondColumn)} = @owner", connection);
        command.Parameters.Add(Parameter("owner", ownerKey, null));
        var keys = new List<object>();
        using var reader = command.ExecuteReader();
        while (reader.Read()) if (!reader.IsDBNull(0)) keys.Add(reader.GetValue(0));
        return keys;
    }

    // ---- writing objects ----

    void IObjectStore.Commit(StoreChangeSet changes) {
        foreach (var c in changes.Inserted.Concat(changes.Updated).Concat(changes.Deleted).Select(r => r.ClassInfo).Distinct()) EnsureClass(c);
        foreach (var l in changes.LinksAdded.Concat(changes.LinksRemoved).Select(l => l.Table).Distinct()) EnsureLink(l);
        using var connection = Open();
        // Type ids are made outside the transaction: a rolled-back id must not stay in the cache.
        var typeIdsOfInserted = changes.Inserted.Select(r => r.ClassInfo).Distinct().ToDictionary(c => c, c => TypeId(connection, c));
        using var transaction = connection.BeginTransaction();
        foreach (var r in changes.Inserted) Insert(connection, transaction, r, typeIdsOfInserted[r.ClassInfo]);
        foreach (var r in changes.Updated) Update(connection, transaction, r);
        foreach (var r in changes.Deleted) Delete(connection, transaction, r);
        foreach (var l in changes.LinksRemoved) {
            var (firstColumn, secondColumn) = LinkColumns(l.Table);
            Run(connection, transaction, $"DELETE FROM {Q(l.Table.Name)} WHERE {Q(firstColumn)} = @first AND {Q(secondColumn)} = @second", ("first", l.FirstKey), ("second", l.SecondKey));
        }
        foreach (var l in changes.LinksAdded) {
            var (firstColumn, secondColumn) = LinkColumns(l.Table);
            Run(connection, transaction, $"INSERT INTO {Q(l.Table.Name)} ({Q(firstColumn)}, {Q(secondColumn)}, {Q(ServiceMember.OptimisticLockField)}) SELECT @first, @second, 0 " +
                $"WHERE NOT EXISTS (SELECT 1 FROM {Q(l.Table.Name)} WHERE {Q(firstColumn)} = @first AND {Q(secondColumn)} = @second)", ("first", l.FirstKey), ("second", l.SecondKey));
        }
        transaction.Commit();
    }

    /// <summary>The columns and values of a record: each member present in Values under its column name, the first member of a column winning.</summary>
    static List<(string column, object value, DBColumn type)> Columns(ObjectRecord record, TableLayout layout) {
        var list = new List<(string, object, DBColumn)>();
        foreach (var kv in record.Values) {
            var m = record.ClassInfo.FindMember(kv.Key);
            if (m is null || m.IsKey || list.Any(c => c.Item1 == m.MappingField)) continue;
            list.Add((m.MappingField, kv.Value, layout.Table.GetColumn(m.MappingField)));
        }
        return list;
    }

    void Insert(NpgsqlConnection connection, NpgsqlTransaction transaction, ObjectRecord record, int typeId) {
        var layout = Layout(record.ClassInfo);
        var columns = Columns(record, layout);
        columns.Insert(0, (layout.KeyColumn, record.Key, layout.Table.GetColumn(layout.KeyColumn)));
        columns.Add((DBTable.ObjectTypeColumn, typeId, null));
        using var command = new NpgsqlCommand(
            $"INSERT INTO {Q(layout.Table.Name)} ({string.Join(", ", columns.Select(c => Q(c.column)))}) VALUES ({string.Join(", ", columns.Select((c, i) => "@p" + i))})",
            connection, transaction);
        for (int i = 0; i < columns.Count; i++) command.Parameters.Add(Parameter("p" + i, columns[i].value, columns[i].type));
        command.ExecuteNonQuery();
    }

    /// <summary>The condition that finds a live row by key and, when the session read a lock value, that lock value.</summary>
    static string RowCondition(ObjectRecord record, TableLayout layout, NpgsqlCommand command) {
        command.Parameters.Add(Parameter("key", record.Key, layout.Table.GetColumn(layout.KeyColumn)));
        var condition = $"{Q(layout.KeyColumn)} = @key AND {Q(ServiceMember.GCRecord)} IS NULL";
        if (record.ExpectedLock.HasValue && record.ClassInfo.OptimisticLocking) {
            command.Parameters.Add(Parameter("lock", record.ExpectedLock.Value, null));
            condition += $" AND {Q(ServiceMember.OptimisticLockField)} = @lock";
        }
        return condition;
    }

    void Update(NpgsqlConnection connection, NpgsqlTransaction transaction, ObjectRecord record) {
        var layout = Layout(record.ClassInfo);
        var columns = Columns(record, layout);
        using var command = new NpgsqlCommand { Connection = connection, Transaction = transaction };
        for (int i = 0; i < columns.Count; i++) command.Parameters.Add(Parameter("p" + i, columns[i].value, columns[i].type));
        var condition = RowCondition(record, layout, command);
        if (columns.Count == 0) columns.Add((layout.KeyColumn, null, null));   // nothing to write: still check the row and its lock
        command.CommandText = $"UPDATE {Q(layout.Table.Name)} SET {string.Join(", ", columns.Select((c, i) => c.column == layout.KeyColumn ? $"{Q(c.column)} = {Q(c.column)}" : $"{Q(c.column)} = @p{i}"))} WHERE {condition}";
        if (command.ExecuteNonQuery() == 0) throw Stale(connection, transaction, record, layout);
    }

    void Delete(NpgsqlConnection connection, NpgsqlTransaction transaction, ObjectRecord record) {
        var layout = Layout(record.ClassInfo);
        using var command = new NpgsqlCommand { Connection = connection, Transaction = transaction };
        var condition = RowCondition(record, layout, command);
        if (record.ClassInfo.DeferredDeletion) {
            int gc;
            lock (sync) gc = gcRandom.Next(1, int.MaxValue);
            command.Parameters.Add(Parameter("gc", gc, null));
            command.CommandText = $"UPDATE {Q(layout.Table.Name)} SET {Q(ServiceMember.GCRecord)} = @gc WHERE {condition}";
        } else {
            command.CommandText = $"DELETE FROM {Q(layout.Table.Name)} WHERE {condition}";
        }
        if (command.ExecuteNonQuery() == 0) throw Stale(connection, transaction, record, layout);
    }

    static LockingException Stale(NpgsqlConnection connection, NpgsqlTransaction transaction, ObjectRecord record, TableLayout layout) {
        using var command = new NpgsqlCommand($"SELECT count(*) FROM {Q(layout.Table.Name)} WHERE {Q(layout.KeyColumn)} = @key AND {Q(ServiceMember.GCRecord)} IS NULL", connection, transaction);
        command.Parameters.Add(Parameter("key", record.Key, null));
        return Convert.ToInt64(command.ExecuteScalar(), CultureInfo.InvariantCulture) == 0
            ? new LockingException($"The {record.ClassInfo.ClassName} {record.Key} was deleted by another user.")
            : new LockingException($"The {record.ClassInfo.ClassName} {record.Key} was changed by another user; reload it and try again.");
    }

    static int Run(NpgsqlConnection connection, NpgsqlTransaction transaction, string sql, params (string name, object value)[] parameters) {
        using var command = new NpgsqlCommand(sql, connection, transaction);
        foreach (var (name, value) in parameters) command.Parameters.Add(Parameter(name, value, null));
        return command.ExecuteNonQuery();
    }

    /// <summary>A parameter; its type follows the column when known (so a null is typed and a DateTime is a plain timestamp).</summary>
    static NpgsqlParameter Parameter(string name, object value, DBColumn column) {
        var parameter = new NpgsqlParameter { ParameterName = name };
        var type = column?.ColumnType ?? (value is null ? DBColumnType.Unknown : DBColumn.GetColumnType(value.GetType()));
        switch (value) {
            case null: value = DBNull.Value; break;
            case Enum e: value = Convert.ToInt32(e, CultureInfo.InvariantCulture); break;
            case char ch: value = ch.ToString(); break;
            case DateTime d: value = DateTime.SpecifyKind(d, DateTimeKind.Unspecified); break;
            case ushort or uint or sbyte or byte: value = Convert.ToInt64(value, CultureInfo.InvariantCulture); break;
            case ulong ul: value = (decimal)ul; break;
        }
        parameter.Value = value;
        if (string.IsNullOrEmpty(column?.DBTypeName)) {
            NpgsqlDbType? dbType = type switch {
                DBColumnType.DateTime => NpgsqlDbType.Timestamp,
                DBColumnType.Guid => NpgsqlDbType.Uuid,
                DBColumnType.Boolean => NpgsqlDbType.Boolean,
                DBColumnType.Int32 or DBColumnType.UInt16 => NpgsqlDbType.Integer,
                DBColumnType.Int64 or DBColumnType.UInt32 => NpgsqlDbType.Bigint,
                DBColumnType.Int16 or DBColumnType.Byte or DBColumnType.SByte => NpgsqlDbType.Smallint,
                DBColumnType.Decimal or DBColumnType.UInt64 => NpgsqlDbType.Numeric,
                DBColumnType.Double => NpgsqlDbType.Double,
                DBColumnType.Single => NpgsqlDbType.Real,
                DBColumnType.ByteArray => NpgsqlDbType.Bytea,
                DBColumnType.TimeSpan => NpgsqlDbType.Interval,
                DBColumnType.String or DBColumnType.Char => NpgsqlDbType.Text,
                _ => null,
            };
            if (dbType.HasValue && (value is DBNull || column != null || type == DBColumnType.DateTime)) parameter.NpgsqlDbType = dbType.Value;
        }
        return parameter;
    }

    // ---- raw SQL ----

    /// <summary>Runs SQL as written; parameter values are bound to @p0, @p1, … in order.</summary>
    int IObjectStore.ExecuteNonQuery(string sql, IReadOnlyList<object> parameters) {
        using var connection = Open();
        using var command = Command(connection, sql, parameters);
        return command.ExecuteNonQuery();
    }

    object IObjectStore.ExecuteScalar(string sql, IReadOnlyList<object> parameters) {
        using var connection = Open();
        using var command = Command(connection, sql, parameters);
        var value = command.ExecuteScalar();
        return value is DBNull ? null : value;
    }

    static NpgsqlCommand Command(NpgsqlConnection connection, string sql, IReadOnlyList<object> parameters) {
        var command = new NpgsqlCommand(sql, connection);
        for (int i = 0; i < (parameters?.Count ?? 0); i++) command.Parameters.Add(Parameter("p" + i, parameters[i], null));
        return command;
    }

    // ---- table-level statements (IDataStore) ----

    public SelectedData SelectData(params SelectStatement[] selects) {
        using var connection = Open();
        var results = new List<SelectStatementResult>();
        foreach (var select in selects) {
            var sql = new SqlWriter();
            var text = new StringBuilder("SELECT ");
            text.Append(string.Join(", ", select.Operands.Select(sql.Write)));
            text.Append(" FROM ").Append(Q(select.Table.Name));
            if (!string.IsNullOrEmpty(select.Alias)) text.Append(' ').Append(Q(select.Alias));
            if (!ReferenceEquals(select.Condition, null)) text.Append(" WHERE ").Append(sql.Write(select.Condition));
            if (select.TopSelectedRecords > 0) text.Append(" LIMIT ").Append(select.TopSelectedRecords.ToString(CultureInfo.InvariantCulture));
            using var command = new NpgsqlCommand(text.ToString(), connection);
            command.Parameters.AddRange(sql.Parameters.ToArray());
            var rows = new List<SelectStatementResultRow>();
            using var reader = command.ExecuteReader();
            while (reader.Read()) {
                var values = new object[reader.FieldCount];
                reader.GetValues(values);
                for (int i = 0; i < values.Length; i++) if (values[i] is DBNull) values[i] = null;
                rows.Add(new SelectStatementResultRow(values));
            }
            results.Add(new SelectStatementResult(rows));
        }
        return new SelectedData(results.ToArray());
    }

    public ModificationResult ModifyData(params ModificationStatement[] dmlStatements) {
        using var connection = Open();
        using var transaction = connection.BeginTransaction();
        int affected = 0;
        foreach (var statement in dmlStatements) {
            var sql = new SqlWriter();
            var table = Q(statement.Table.Name) + (string.IsNullOrEmpty(statement.Alias) ? "" : " AS " + Q(statement.Alias));
            var columns = statement.Operands.Select(o => Q(((OperandProperty)o).PropertyName)).ToList();
            if (columns.Count != statement.Parameters.Count && statement is not DeleteStatement)
                throw new ArgumentException($"The statement on {statement.Table.Name} names {columns.Count} columns but gives {statement.Parameters.Count} values.");
            var values = statement.Parameters.Select(p => sql.Write(p)).ToList();
            string where = ReferenceEquals(statement.Condition, null) ? "" : " WHERE " + sql.Write(statement.Condition);
            string text = statement switch {
                InsertStatement => $"INSERT INTO {table} ({string.Join(", ", columns)}) VALUES ({string.Join(", ", values)})",
                UpdateStatement => $"UPDATE {table} SET {string.Join(", ", columns.Select((c, i) => c + " = " + values[i]))}{where}",
                DeleteStatement => $"DELETE FROM {table}{where}",
                _ => throw new NotSupportedException(statement.GetType().Name),
            };
            using var command = new NpgsqlCommand(text, connection, transaction);
            command.Parameters.AddRange(sql.Parameters.ToArray());
            affected += command.ExecuteNonQuery();
        }
        transaction.Commit();
        return new ModificationResult(affected);
    }

    /// <summary>Writes a criteria over table columns as PostgreSQL, each value as a parameter.</summary>
    sealed class SqlWriter {
        public List<NpgsqlParameter> Parameters { get; } = new();

        string Value(object value) {
            if (value is null || value is DBNull) return "NULL";
            var name = "v" + Parameters.Count.ToString(CultureInfo.InvariantCulture);
            Parameters.Add(Parameter(name, value, null));
            return "@" + name;
        }

        public string Write(CriteriaOperator op) {
            switch (op) {
                case null: return "NULL";
                case QueryOperand q: return (string.IsNullOrEmpty(q.NodeAlias) ? "" : Q(q.NodeAlias) + ".") + Q(q.ColumnName);
                case OperandProperty p: return Q(p.PropertyName);
                case OperandValue v: return Value(v.Value);
                case GroupOperator g:
                    var parts = g.Operands.Where(o => !ReferenceEquals(o, null)).Select(Write).ToList();
                    return parts.Count == 0 ? "TRUE" : "(" + string.Join(g.OperatorType == GroupOperatorType.And ? " AND " : " OR ", parts) + ")";
                case BinaryOperator b:
                    if (b.RightOperand is OperandValue { Value: null } && b.OperatorType is BinaryOperatorType.Equal or BinaryOperatorType.NotEqual)
                        return $"({Write(b.LeftOperand)} IS {(b.OperatorType == BinaryOperatorType.NotEqual ? "NOT " : "")}NULL)";
                    return $"({Write(b.LeftOperand)} {BinarySql(b.OperatorType)} {Write(b.RightOperand)})";
                case UnaryOperator u:
                    return u.OperatorType switch {
                        UnaryOperatorType.Not => $"(NOT {Write(u.Operand)})",
                        UnaryOperatorType.IsNull => $"({Write(u.Operand)} IS NULL)",
                        UnaryOperatorType.Minus => $"(-{Write(u.Operand)})",
                        UnaryOperatorType.Plus => Write(u.Operand),
                        _ => $"(~{Write(u.Operand)})",
                    };
                case InOperator i:
                    return i.Operands.Count == 0 ? "FALSE" : $"({Write(i.LeftOperand)} IN ({string.Join(", ", i.Operands.Select(Write))}))";
                case BetweenOperator bt:
                    return $"({Write(bt.TestExpression)} BETWEEN {Write(bt.BeginExpression)} AND {Write(bt.EndExpression)})";
                case FunctionOperator f:
                    return Function(f);
            }
            throw new NotSupportedException($"The criteria {op} cannot be written as SQL by this store.");
        }

        static string BinarySql(BinaryOperatorType type) => type switch {
            BinaryOperatorType.Equal => "=", BinaryOperatorType.NotEqual => "<>", BinaryOperatorType.Greater => ">",
            BinaryOperatorType.Less => "<", BinaryOperatorType.LessOrEqual => "<=", BinaryOperatorType.GreaterOrEqual => ">=",
            BinaryOperatorType.BitwiseAnd => "&", BinaryOperatorType.BitwiseOr => "|", BinaryOperatorType.BitwiseXor => "#",
            BinaryOperatorType.Divide => "/", BinaryOperatorType.Modulo => "%", BinaryOperatorType.Multiply => "*",
            BinaryOperatorType.Plus => "+", _ => "-",
        };

        /// <summary>
        /// Only the functions listed below are written; any other FunctionOperatorType throws
        /// NotSupportedException. The real PostgreSQL provider translates many more, for example
        /// Substring and the date functions.
        /// </summary>
        string Function(FunctionOperator f) {
            var args = f.Operands.Select(Write).ToList();
            string Text(int i) => $"CAST({args[i]} AS text)";
            return f.OperatorType switch {
                FunctionOperatorType.StartsWith => $"starts_with({Text(0)}, {Text(1)})",
                FunctionOperatorType.EndsWith => $"(right({Text(0)}, length({Text(1)})) = {Text(1)})",
                FunctionOperatorType.Contains => $"(strpos({Text(0)}, {Text(1)}) > 0)",
                FunctionOperatorType.Upper => $"upper({Text(0)})",
                FunctionOperatorType.Lower => $"lower({Text(0)})",
                FunctionOperatorType.Trim => $"btrim({Text(0)})",
                FunctionOperatorType.Len => $"length({Text(0)})",
                FunctionOperatorType.Concat => $"concat({string.Join(", ", args)})",
                FunctionOperatorType.IsNull when args.Count == 1 => $"({args[0]} IS NULL)",
                FunctionOperatorType.IsNull => $"COALESCE({string.Join(", ", args)})",
                FunctionOperatorType.IsNullOrEmpty => $"({args[0]} IS NULL OR {Text(0)} = '')",
                _ => throw new NotSupportedException($"The function {f.OperatorType} cannot be written as SQL by this store."),
            };
        }
    }
}

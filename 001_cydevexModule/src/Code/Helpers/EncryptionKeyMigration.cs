using System;
using System.Collections.Generic;
using System.Linq;

using DevExpress.Data.Filtering;
using DevExpress.Xpo;
using DevExpress.Xpo.DB;
using DevExpress.Xpo.Metadata;

namespace cydevex.Module.Code.Helpers;

/// <summary>
/// Re-encrypts column values that were stored in the previous format with the current
/// key. Used when rotating the encryption key: set Encryption__LegacyPassphrase and
/// Encryption__LegacySalt to the old values, then run the server once.
///
/// The columns to rewrite are discovered from the XPO dictionary, not hardcoded: every
/// persistent class with a table and a key property that owns a column whose converter
/// is an EncryptedValueConverter. The key column is read next to each encrypted column
/// to tell the UPDATE which row to rewrite. Rewriting goes straight through
/// DBTable/SelectStatement/UpdateStatement against the data store, not through a
/// session.
/// </summary>
public static class EncryptionKeyMigration
{
    /// <summary>
    /// What <see cref="RunAutomatic"/> did; surfaced so a (test) host can log which
    /// branch it took without re-deriving it from the counts.
    /// </summary>
    public enum AutomaticOutcome
    {
        /// <summary>No value in the previous format was found.</summary>
        NothingToDo,

        /// <summary>
        /// Values in the previous format were decrypted and rewritten with the
        /// current key. Idempotent on subsequent runs.
        /// </summary>
        ReEncrypted,

        /// <summary>
        /// Values in the previous format were present but the legacy settings are not
        /// configured; nothing was written. Set the legacy settings and restart to migrate.
        /// </summary>
        SkippedLegacyKeyMissing,

        /// <summary>
        /// A dry run found at least one value in the previous format that could not be
        /// decrypted with the configured legacy passphrase and salt, so nothing was
        /// written; the operator must correct the configured pair before retrying.
        /// </summary>
        SkippedFailures
    }

    /// <summary>
    /// One encrypted value in the store.
    /// </summary>
    /// <param name="Table">Persistent class name, for logging.</param>
    /// <param name="KeyColumn">Primary-key column, used to address the row.</param>
    /// <param name="Column">Column holding the encrypted value.</param>
    /// <param name="DbTable">Target table.</param>
    public sealed record EncryptedColumn(
        string Table,
        string KeyColumn,
        string Column,
        DBTable DbTable);

    /// <summary>
    /// Re-encrypts the values in the store that are not in the current format with the
    /// current passphrase and salt at the SQL level.
    /// </summary>
    /// <param name="onlyOldFormat">
    ///     When true (the automatic startup migration), only rows whose value does not
    ///     start with the current format prefix are selected and rewritten; rows already
    ///     in the current format are left untouched without even being read. Makes the
    ///     startup migration narrow and idempotent: the second run finds nothing to do.
    ///     When false, every non-null value is read.
    /// </param>
    public static IReadOnlyList<ColumnResult> Run(
        IDataStore store,
        IEnumerable<EncryptedColumn> columns,
        bool dryRun,
        Action<string> log,
        bool onlyOldFormat = false)
    {
        // A null log is replaced by a no-op, so callers may pass null and every log call below
        // stays unconditional.
        ArgumentNullException.ThrowIfNull(store);
        ArgumentNullException.ThrowIfNull(columns);
        log ??= _ => { };

        var results = new List<ColumnResult>();
        foreach (var column in columns)
        {
            // Every column is addressed through the "N0" node alias of the select.
            var table = column.DbTable;
            var select = new SelectStatement(table, "N0");
            select.Operands.Add(new QueryOperand(column.KeyColumn, "N0"));
            select.Operands.Add(new QueryOperand(column.Column, "N0"));

            var nonEmpty = new NotOperator(new NullOperator(new QueryOperand(column.Column, "N0")));
            // With onlyOldFormat the "enc2:" prefix test runs in SQL, so current-format values are
            // never read. Without it, every non-null value comes back and is sorted out in the
            // loop.
            select.Condition = onlyOldFormat
                ? CriteriaOperator.And(
                    nonEmpty,
                    new NotOperator(new FunctionOperator(
                        FunctionOperatorType.StartsWith,
                        new QueryOperand(column.Column, "N0"),
                        new OperandValue(CryptoHelper.CurrentPrefix))))
                : nonEmpty;

            // Values[0] is the key and Values[1] the encrypted value, in the order the two
            // operands were added to the select.
            var rows = store.SelectData(select).ResultSet[0].Rows;
            int nonEmptyCount = 0, alreadyCurrent = 0, converted = 0, failed = 0;
            foreach (var row in rows)
            {
                var key = row.Values[0];
                var value = row.Values[1] as string;
                // Empty strings pass the SQL null filter. They are skipped here and not counted in
                // nonEmptyCount.
                if (string.IsNullOrEmpty(value)) continue;
                nonEmptyCount++;

                // When onlyOldFormat is false, this is where current-format values are counted and
                // left alone.
                if (CryptoHelper.IsCurrentFormat(value)) { alreadyCurrent++; continue; }

                string reEncrypted;
                try
                {
                    // Only CryptographicException and FormatException count as per-value failures.
                    // Any other exception aborts the whole run, and RunAutomatic treats an
                    // InvalidOperationException as missing legacy settings.
                    reEncrypted = CryptoHelper.ReEncrypt(value!);
                }
                catch (Exception ex)
                    when (ex is global::System.Security.Cryptography.CryptographicException
                              or FormatException)
                {
                    failed++;
                    log($"  FAILED {column.Table}.{column.Column} key={key}: {ex.GetType().Name}");
                    continue;
                }

                // In a dry run nothing is written, but converted is still incremented, so it
                // reports how many values would be re-encrypted.
                if (!dryRun)
                {
                    // UpdateStatement applies Operands as column assignments, with the
                    // new values taken from Parameters.
                    var update = new UpdateStatement(table, null);
                    update.Operands.Add(new QueryOperand(column.Column, null));
                    update.Parameters.Add(new OperandValue(reEncrypted));
                    // Match on both the key and the current column value, not the key
                    // alone: if the row was rewritten between the SELECT above and this
                    // UPDATE, the old column value no longer matches and this UPDATE
                    // affects zero rows instead of overwriting the other writer's change.
                    var keyMatches = new BinaryOperator(
                        new QueryOperand(column.KeyColumn, null),
                        new OperandValue(key),
                        BinaryOperatorType.Equal);
                    var oldValueMatches = new BinaryOperator(
                        new QueryOperand(column.Column, null),
                        new OperandValue(value),
                        BinaryOperatorType.Equal);
                    update.Condition = CriteriaOperator.And(keyMatches, oldValueMatches);
                    store.ModifyData(update);
                }
                // Counted even when the UPDATE matched zero rows because the value changed
                // concurrently. This counts values attempted, not rows changed.
                converted++;
            }

            results.Add(new ColumnResult(
                column.Table, column.Column, nonEmptyCount, alreadyCurrent, converted, failed));
            log($"{column.Table}.{column.Column}: {nonEmptyCount} values, {alreadyCurrent} already current, {converted} {(dryRun ? "to re-encrypt" : "re-encrypted")}, {failed} failed");
        }

        return results;
    }

    /// <summary>
    /// Orchestrates the automatic startup migration. Order matters: a dry run first, so
    /// a pair that cannot decrypt the existing rows leaves the store untouched and the
    /// operator learns why; then the idempotent rewrite of the values still in the
    /// previous format.
    /// </summary>
    public static AutomaticOutcome RunAutomatic(
        IDataStore store,
        IReadOnlyList<EncryptedColumn> columns,
        Action<string> log)
    {
        log ??= _ => { };
        var dryRunLog = new List<string>();
        IReadOnlyList<ColumnResult> dryRunResults;
        try
        {
            // Dry-run output goes to a private list rather than the caller's log, so only its
            // FAILED lines are surfaced, and only when the run is abandoned.
            dryRunResults = Run(store, columns, dryRun: true, dryRunLog.Add, onlyOldFormat: true);
        }
        catch (InvalidOperationException)
        {
            log("Encryption: values in the old format were found, but " +
                "Encryption__LegacyPassphrase and Encryption__LegacySalt are not set. " +
                "Nothing was changed; set them and restart the server.");
            // Nothing has been written at this point, because the only run so far was the dry run.
            return AutomaticOutcome.SkippedLegacyKeyMissing;
        }

        int converted = dryRunResults.Sum(r => r.Converted);
        int failed = dryRunResults.Sum(r => r.Failed);
        // Both zero means the dry run found no value outside the current format.
        if (converted == 0 && failed == 0) return AutomaticOutcome.NothingToDo;

        // A single undecryptable value blocks the whole migration. A wrong passphrase and salt
        // pair therefore never leaves some rows rewritten and others unreadable.
        if (failed > 0)
        {
            log($"Encryption: {failed} value(s) in the old format cannot be decrypted " +
                "with the configured old passphrase. Nothing was changed. Check " +
                "Encryption__LegacyPassphrase and Encryption__LegacySalt.");
            foreach (var line in dryRunLog.Where(l => l.Contains("FAILED")))
            {
                log(line);
            }
            return AutomaticOutcome.SkippedFailures;
        }

        var performed = new List<string>();
        // This selects again, so rows changed since the dry run are re-evaluated. Failures here
        // are only reported and still yield ReEncrypted.
        var results = Run(
            store, columns, dryRun: false, performed.Add, onlyOldFormat: true);
        log($"Encryption: re-encrypted {results.Sum(r => r.Converted)} value(s) with " +
            "the current key. The old passphrase and salt can now be removed from " +
            "the configuration.");
        foreach (var r in results.Where(r => r.Converted > 0 || r.Failed > 0))
        {
            log($"  {r.Table}.{r.Column}: {r.Converted} re-encrypted, {r.Failed} failed");
        }

        return AutomaticOutcome.ReEncrypted;
    }

    public sealed record ColumnResult(
        string Table, string Column, int NonEmpty, int AlreadyCurrent,
        int Converted, int Failed);

    /// <summary>
    /// Finds every encrypted column that can be migrated with the rewrite above: columns
    /// owned by persistent classes with a table and a key property whose converter is an
    /// EncryptedValueConverter, ordered by table and column name.
    /// </summary>
    public static IReadOnlyList<EncryptedColumn> FindEncryptedColumns(XPDictionary dictionary)
    {
        ArgumentNullException.ThrowIfNull(dictionary);

        var columns = new List<EncryptedColumn>();
        foreach (XPClassInfo ci in dictionary.Classes.Cast<XPClassInfo>())
        {
            // Only persistent classes that have a table and a key property.
            if (!ci.IsPersistent || ci.Table is null || ci.KeyProperty is null)
                continue;

            foreach (XPMemberInfo member in ci.OwnMembers)
            {
                if (!member.IsPersistent || member.Converter is null) continue;

                Type converterType = member.Converter.GetType();
                // Comparing the generic type definition matches EncryptedValueConverter for any
                // type argument. Non-generic converters and subclasses are not matched.
                if (!converterType.IsGenericType
                    || converterType.GetGenericTypeDefinition() != typeof(EncryptedValueConverter<>))
                    continue;

                var column = new EncryptedColumn(
                    ci.Table.Name, ci.KeyProperty.MappingField, member.MappingField, ci.Table);
                // A table and column pair already collected is skipped, for example when several
                // classes map to the same table.
                if (!columns.Any(c => c.Table == column.Table && c.Column == column.Column))
                    columns.Add(column);
            }
        }

        // Ordinal ordering gives a culture-independent, repeatable processing and log order.
        return columns
            .OrderBy(c => c.Table, StringComparer.Ordinal)
            .ThenBy(c => c.Column, StringComparer.Ordinal)
            .ToList();
    }
}

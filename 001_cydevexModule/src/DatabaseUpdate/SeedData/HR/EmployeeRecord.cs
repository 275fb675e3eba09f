/*
 * Value-equality record of employee id, names, two yearly integers and email.
 */
using System;

namespace cydevex.Module.DatabaseUpdate.SeedData.HR;

/// <summary>
/// Both trailing dates default to null when omitted.
/// </summary>
public record EmployeeRecord(int EmpId, string FirstName, string LastName, int Value2025, int Value2026, string Email, DateTime? from = null, DateTime? to = null);

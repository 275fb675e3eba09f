using System;
using System.Collections.Generic;

namespace cydevex.Module.Win.Editors.OrgChart
{
    /// <summary>
    /// One box of the org chart: an employee (or, with IsComboNode, the executive board members
    /// shown together) and the employees placed under it.
    /// </summary>
    public class EmployeeNode
    {
        public Guid Oid { get; set; }
        public string? FullName { get; set; }
        public string? Department { get; set; }
        public string? JobTitle { get; set; }
        public string? JobTitle2 { get; set; }
        public string? JobTitle3 { get; set; }
        public int DirectReportsCount { get; set; }
        public bool IsComboNode { get; set; }
        public bool IsExpanded { get; set; }
        public List<EmployeeNode> ComboMembers { get; set; } = new();
        public List<EmployeeNode> Children { get; set; } = new();
    }
}

// Imported by WinOrgChartListEditor; nothing in it is used, the declaration only makes the namespace exist.
namespace cydevex.Module.BusinessObjects.ControlRoom { static class NamespaceMarker { } }

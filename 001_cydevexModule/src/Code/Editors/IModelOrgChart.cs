/*
 * Adds an org-chart layout setting to an XAF Application Model node, editable in the Model Editor.
 */
using DevExpress.ExpressApp.Model;
using System.ComponentModel;

namespace cydevex.Module.Code.Editors
{
    public interface IModelListViewOrgChart : IModelNode
    {
        [Category("OrgChart Postavke")]
        [DefaultValue(OrgChartLayoutType.KompaktnoVertikalno)]
        OrgChartLayoutType OrgChartLayout { get; set; }
    }

    public enum OrgChartLayoutType
    {
        KompaktnoVertikalno,
        SirokoHorizontalno
    }
}

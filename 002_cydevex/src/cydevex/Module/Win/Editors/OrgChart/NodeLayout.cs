/*
 * Defines three named layout options, whose enum values are 0, 1 and 2.
 */
namespace cydevex.Module.Win.Editors.OrgChart;

public enum NodeLayout
{
    HorizontalDown,
    VerticalDown,
    VerticalRight
}

/*
 * Lays out and paints an org chart tree of EmployeeNode objects on a scrolling panel. SetData
 * stores the roots and runs CalculateLayout, which fills the boxes map with one rectangle per
 * visible node, using either the compact placement (an indented column) or the wide placement
 * (each parent centred over its children). OnPaint draws only from that map: connectors first,
 * then boxes on top. A click toggles IsExpanded on the box it hits and reruns the layout, so the
 * layout has to be recalculated after RootNodes, LayoutType or any expansion changes. SetError
 * replaces the chart with a message until the next SetData.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using cydevex.Module.Code.Editors;
using DevExpress.ExpressApp;

namespace cydevex.Module.Win.Editors.OrgChart
{
    /// <summary>
    /// Draws the employee tree the org chart list editor builds: one box per node (the board combo
    /// box lists its members), lines to the children of expanded nodes. KompaktnoVertikalno stacks
    /// children below their manager, indented; SirokoHorizontalno places them side by side under
    /// the manager. A click on a box with children expands or collapses it.
    /// </summary>
    public class WinOrgChartControl : Panel
    {
        /// <summary>
        /// Pixel metrics of the layout; layout coordinates are unscrolled and start Edge pixels
        /// from the top-left corner.
        /// </summary>
        private const int BoxWidth = 230;
        private const int LineHeight = 16;
        private const int Gap = 24;
        private const int Indent = 36;
        private const int Edge = 16;

        /// <summary>
        /// Maps each node to its rectangle from the last layout. Keys compare by reference, because
        /// EmployeeNode does not override equality. A node without an entry is neither drawn nor
        /// hit by clicks.
        /// </summary>
        private readonly Dictionary<EmployeeNode, Rectangle> boxes = new();
        /// <summary>
        /// While this is set, OnPaint shows only this text.
        /// </summary>
        private string? errorText;

        public WinOrgChartControl()
        {
            DoubleBuffered = true;
            AutoScroll = true;
            BackColor = Color.White;
            Dock = DockStyle.Fill;
        }

        public cydevex.Module.Services.IErrorLoggingService? ErrorLogger { get; set; }
        public IObjectSpaceProvider? ObjectSpaceProvider { get; set; }
        public OrgChartLayoutType LayoutType { get; set; }
        public List<EmployeeNode> RootNodes { get; private set; } = new();

        /// <summary>The boxes of the last layout (nodes of collapsed branches have none).</summary>
        public IReadOnlyDictionary<EmployeeNode, Rectangle> NodeBounds => boxes;

        public void SetData(List<EmployeeNode> rootNodes)
        {
            errorText = null;
            // A null list becomes an empty one, so layout and painting never see null.
            RootNodes = rootNodes ?? new List<EmployeeNode>();
            CalculateLayout();
            Invalidate();
        }

        public void SetError(string message)
        {
            errorText = message;
            // Clearing the boxes also means clicks hit nothing while the error is shown.
            boxes.Clear();
            AutoScrollMinSize = Size.Empty;
            Invalidate();
        }

        /// <summary>Places every visible node; a node met a second time (a closed manager chain) is not placed again.</summary>
        public void CalculateLayout()
        {
            boxes.Clear();
            // One set serves the whole pass, so the check against placing a node twice works
            // across roots as well as within a branch.
            var placed = new HashSet<EmployeeNode>();
            int right = 0, bottom = Edge;
            if (LayoutType == OrgChartLayoutType.SirokoHorizontalno)
            {
                int x = Edge;
                foreach (var root in RootNodes)
                {
                    // Roots sit side by side along the top, each one shifted right by the previous
                    // branch's width plus Gap; bottom is raised to the lowest box through the ref
                    // parameter.
                    int width = PlaceWide(root, x, Edge, placed, ref bottom);
                    x += width + Gap;
                }
                // The right extent includes the trailing Gap after the last root.
                right = x;
            }
            else
            {
                // Each root branch starts 12 px (Gap/2) below the bottom of the previous one; with
                // no roots, bottom stays at Edge.
                foreach (var root in RootNodes) bottom = PlaceCompact(root, 0, bottom, placed) + Gap / 2;
                // DefaultIfEmpty keeps Max from throwing when nothing was placed.
                right = boxes.Values.Select(b => b.Right).DefaultIfEmpty(0).Max() + Edge;
            }
            // The scrollable area covers the chart plus a bottom margin of Edge.
            AutoScrollMinSize = new Size(right, bottom + Edge);
        }

        /// <summary>
        /// Each line is 16 px and the box adds 8 px of padding. A normal box has four lines (name,
        /// titles, department, count), so it is 72 px tall. A combo box has the caption, one line
        /// per member and the count, so 3 members give (2+3)*16+8 = 88 px.
        /// </summary>
        private static int BoxHeight(EmployeeNode node) =>
            node.IsComboNode ? (2 + node.ComboMembers.Count) * LineHeight + 8 : 4 * LineHeight + 8;

        /// <summary>
        /// Collapsed nodes contribute no children, and nodes that are already placed are filtered
        /// out.
        /// </summary>
        private IEnumerable<EmployeeNode> VisibleChildren(EmployeeNode node, HashSet<EmployeeNode> placed) =>
            node.IsExpanded ? node.Children.Where(c => !placed.Contains(c)) : Enumerable.Empty<EmployeeNode>();

        /// <summary>Returns the bottom of the node's branch.</summary>
        private int PlaceCompact(EmployeeNode node, int depth, int top, HashSet<EmployeeNode> placed)
        {
            // The node is marked before recursing, so a child whose manager chain leads back here
            // is not placed again.
            placed.Add(node);
            // Depth sets the indent: at depth 2 the left edge is 16 + 2*36 = 88.
            var box = new Rectangle(Edge + depth * Indent, top, BoxWidth, BoxHeight(node));
            boxes[node] = box;
            int bottom = box.Bottom;
            // The child list is taken as a snapshot on entry. Placing an earlier child's branch
            // can place a later sibling, so each child is checked again before it is placed.
            foreach (var child in VisibleChildren(node, placed).ToList())
            {
                if (placed.Contains(child)) continue;
                // Each child starts 12 px below the bottom of the previous branch, and the
                // returned bottom carries on down the chain.
                bottom = PlaceCompact(child, depth + 1, bottom + Gap / 2, placed);
            }
            return bottom;
        }

        /// <summary>Returns the width of the node's branch, whose left edge is x.</summary>
        private int PlaceWide(EmployeeNode node, int x, int top, HashSet<EmployeeNode> placed, ref int bottom)
        {
            placed.Add(node);
            int height = BoxHeight(node);
            // Children start two Gaps (48 px) below the box. This leaves room for the connector's
            // horizontal bar, which is drawn one Gap below the parent.
            int childTop = top + height + 2 * Gap;
            int childX = x;
            var placedChildren = new List<EmployeeNode>();
            foreach (var child in VisibleChildren(node, placed).ToList())
            {
                if (placed.Contains(child)) continue;
                // Children are placed left to right before their parent, so the parent's width is
                // known. For example, two leaf children starting at x leave childX = x +
                // 2*(230+24) = x + 508.
                childX += PlaceWide(child, childX, childTop, placed, ref bottom) + Gap;
                placedChildren.Add(child);
            }
            // The trailing Gap is dropped: in that example the children span 508 − 24 = 484 px.
            int childrenWidth = placedChildren.Count > 0 ? childX - Gap - x : 0;
            int width = Math.Max(BoxWidth, childrenWidth);
            // The box is centred over its children: with width 484, its left edge is x +
            // (484−230)/2 = x + 127. A leaf keeps width 230 and sits at x.
            var box = new Rectangle(x + (width - BoxWidth) / 2, top, BoxWidth, height);
            boxes[node] = box;
            bottom = Math.Max(bottom, box.Bottom);
            return width;
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            try
            {
                var g = e.Graphics;
                // AutoScrollPosition is negative when the panel is scrolled, so translating by it
                // maps layout coordinates onto the visible area.
                g.TranslateTransform(AutoScrollPosition.X, AutoScrollPosition.Y);
                if (errorText != null)
                {
                    // The message rectangle is at least 200 px wide, even when the client area is
                    // narrower.
                    g.DrawString(errorText, Font, Brushes.DarkRed, new RectangleF(Edge, Edge, Math.Max(200, ClientSize.Width - 2 * Edge), 400));
                    return;
                }
                using var linePen = new Pen(Color.Gray);
                // Connectors are drawn before any box, so the boxes cover the line ends. A line is
                // drawn only when the child also has a box.
                foreach (var pair in boxes)
                    foreach (var child in pair.Key.IsExpanded ? pair.Key.Children : new List<EmployeeNode>())
                        if (boxes.TryGetValue(child, out var childBox)) DrawConnector(g, linePen, pair.Value, childBox);
                foreach (var pair in boxes) DrawNode(g, pair.Key, pair.Value);
            }
            catch (Exception ex)
            {
                // Exceptions raised while painting are logged when ErrorLogger is set, and are not
                // rethrown.
                ErrorLogger?.LogException(ObjectSpaceProvider, ex, SecuritySystem.CurrentUser, "WinOrgChartControl - OnPaint");
            }
        }

        private void DrawConnector(Graphics g, Pen pen, Rectangle parent, Rectangle child)
        {
            if (LayoutType == OrgChartLayoutType.SirokoHorizontalno)
            {
                // In the wide layout, the line runs down from the parent's centre to a bar one Gap
                // below it, across to the child's centre, then down to the child's top.
                int midY = parent.Bottom + Gap;
                int px = parent.Left + parent.Width / 2, cx = child.Left + child.Width / 2;
                g.DrawLines(pen, new[] { new Point(px, parent.Bottom), new Point(px, midY), new Point(cx, midY), new Point(cx, child.Top) });
            }
            else
            {
                // In the compact layout, the line runs down half an Indent inside the parent's
                // left edge to the child's vertical middle, then right to the child, which sits
                // one Indent further right.
                int x = parent.Left + Indent / 2;
                int y = child.Top + child.Height / 2;
                g.DrawLines(pen, new[] { new Point(x, parent.Bottom), new Point(x, y), new Point(child.Left, y) });
            }
        }

        private void DrawNode(Graphics g, EmployeeNode node, Rectangle box)
        {
            using var fill = new SolidBrush(node.IsComboNode ? Color.FromArgb(255, 244, 214) : Color.FromArgb(235, 242, 252));
            g.FillRectangle(fill, box);
            g.DrawRectangle(node.IsComboNode ? Pens.DarkGoldenrod : Pens.SteelBlue, box);
            using var bold = new Font(Font, FontStyle.Bold);
            // Each line is paired with its font and drawn in order in 16 px steps, which matches
            // the height from BoxHeight.
            var lines = new List<(string Text, Font Font)>();
            if (node.IsComboNode)
            {
                lines.Add(("Uprava", bold));
                lines.AddRange(node.ComboMembers.Select(m => (m.FullName ?? "", Font)));
            }
            else
            {
                lines.Add((node.FullName ?? "", bold));
                // Blank job titles are left out, and the rest are joined with slashes.
                lines.Add((string.Join(" / ", new[] { node.JobTitle, node.JobTitle2, node.JobTitle3 }.Where(t => !string.IsNullOrWhiteSpace(t))), Font));
                lines.Add((node.Department ?? "", Font));
            }
            // The expand marker appears only when the node has children, and it reflects the
            // current IsExpanded state.
            lines.Add(($"Podređeni: {node.DirectReportsCount}" + (node.Children.Count > 0 ? (node.IsExpanded ? "   [–]" : "   [+]") : ""), Font));
            int y = box.Top + 4;
            foreach (var (text, font) in lines)
            {
                // Each line is clipped to one row and cut with an ellipsis instead of wrapping.
                g.DrawString(text, font, Brushes.Black, new RectangleF(box.Left + 6, y, box.Width - 12, LineHeight), new StringFormat { Trimming = StringTrimming.EllipsisCharacter, FormatFlags = StringFormatFlags.NoWrap });
                y += LineHeight;
            }
        }

        protected override void OnMouseClick(MouseEventArgs e)
        {
            base.OnMouseClick(e);
            // Converts the click from view coordinates to layout coordinates, undoing the scroll
            // translation applied in OnPaint.
            var point = new Point(e.X - AutoScrollPosition.X, e.Y - AutoScrollPosition.Y);
            var hit = boxes.FirstOrDefault(b => b.Value.Contains(point)).Key;
            // Clicks on empty space, or on boxes without children, do nothing.
            if (hit == null || hit.Children.Count == 0) return;
            hit.IsExpanded = !hit.IsExpanded;
            CalculateLayout();
            Invalidate();
        }
    }
}

// Stand-in for the vendor framework (DevExpress.Persistent.Base): the UI hints business classes and members carry, read by the views.
namespace DevExpress.Persistent.Base;

/// <summary>The class gets navigation, a list and a detail view, and shows in reports.</summary>
[AttributeUsage(AttributeTargets.Class | AttributeTargets.Interface, Inherited = true)]
public sealed class DefaultClassOptionsAttribute : Attribute { }

[AttributeUsage(AttributeTargets.Class | AttributeTargets.Interface, Inherited = true)]
public sealed class NavigationItemAttribute : Attribute {
    public NavigationItemAttribute() : this(true) { }
    public NavigationItemAttribute(bool isNavigationItem) { IsNavigationItem = isNavigationItem; }
    public NavigationItemAttribute(string groupName) : this(true) { GroupName = groupName; }
    public bool IsNavigationItem { get; }
    public string GroupName { get; }
}

[AttributeUsage(AttributeTargets.Class | AttributeTargets.Interface | AttributeTargets.Enum | AttributeTargets.Field | AttributeTargets.Method, Inherited = true)]
public sealed class ImageNameAttribute : Attribute {
    public ImageNameAttribute(string imageName) { ImageName = imageName; }
    public string ImageName { get; }
}

[AttributeUsage(AttributeTargets.All, Inherited = true)]
public sealed class ToolTipAttribute : Attribute {
    public ToolTipAttribute(string toolTip) { ToolTip = toolTip; }
    public string ToolTip { get; }
}

public abstract class VisibilityAttributeBase : Attribute {
    protected VisibilityAttributeBase(bool value) { Value = value; }
    public bool Value { get; }
}

[AttributeUsage(AttributeTargets.Property | AttributeTargets.Field, Inherited = true)]
public sealed class VisibleInListViewAttribute : VisibilityAttributeBase { public VisibleInListViewAttribute(bool visible) : base(visible) { } }

[AttributeUsage(AttributeTargets.Property | AttributeTargets.Field, Inherited = true)]
public sealed class VisibleInDetailViewAttribute : VisibilityAttributeBase { public VisibleInDetailViewAttribute(bool visible) : base(visible) { } }

[AttributeUsage(AttributeTargets.Property | AttributeTargets.Field, Inherited = true)]
public sealed class VisibleInLookupListViewAttribute : VisibilityAttributeBase { public VisibleInLookupListViewAttribute(bool visible) : base(visible) { } }

[AttributeUsage(AttributeTargets.Class | AttributeTargets.Property | AttributeTargets.Field, Inherited = true)]
public sealed class VisibleInReportsAttribute : VisibilityAttributeBase { public VisibleInReportsAttribute(bool visible) : base(visible) { } }

[AttributeUsage(AttributeTargets.Class | AttributeTargets.Property | AttributeTargets.Field, Inherited = true)]
public sealed class VisibleInDashboardsAttribute : VisibilityAttributeBase { public VisibleInDashboardsAttribute(bool visible) : base(visible) { } }

[AttributeUsage(AttributeTargets.Property | AttributeTargets.Field, Inherited = true)]
public sealed class CaptionsForBoolValuesAttribute : Attribute {
    public CaptionsForBoolValuesAttribute(string trueCaption, string falseCaption) { TrueCaption = trueCaption; FalseCaption = falseCaption; }
    public string TrueCaption { get; }
    public string FalseCaption { get; }
}

/// <summary>A lookup editor offers the objects of this collection member (a path from the edited object).</summary>
[AttributeUsage(AttributeTargets.Property | AttributeTargets.Field, Inherited = true)]
public sealed class DataSourcePropertyAttribute : Attribute {
    public DataSourcePropertyAttribute(string dataSourceProperty) { DataSourceProperty = dataSourceProperty; }
    public string DataSourceProperty { get; }
}

/// <summary>A lookup editor offers only the objects that fit this criteria.</summary>
[AttributeUsage(AttributeTargets.Property | AttributeTargets.Field, Inherited = true)]
public sealed class DataSourceCriteriaAttribute : Attribute {
    public DataSourceCriteriaAttribute(string dataSourceCriteria) { DataSourceCriteria = dataSourceCriteria; }
    public string DataSourceCriteria { get; }
}

public enum ImageEditorMode { PictureEdit, DropDownPictureEdit, PopupPictureEdit }

[AttributeUsage(AttributeTargets.Property | AttributeTargets.Field, Inherited = true)]
public sealed class ImageEditorAttribute : Attribute {
    public ImageEditorMode DetailViewImageEditorMode { get; set; } = ImageEditorMode.PictureEdit;
    public ImageEditorMode ListViewImageEditorMode { get; set; } = ImageEditorMode.PictureEdit;
    public int DetailViewImageEditorFixedWidth { get; set; }
    public int DetailViewImageEditorFixedHeight { get; set; }
    public int ListViewImageEditorCustomHeight { get; set; }
}

/// <summary>The member's place in the views (smaller first).</summary>
[AttributeUsage(AttributeTargets.Property | AttributeTargets.Field, Inherited = true)]
public sealed class IndexAttribute : Attribute {
    public IndexAttribute(int index) { Index = index; }
    public int Index { get; }
}

/// <summary>An edit of the member is posted to the object at once, so dependent members refresh.</summary>
[AttributeUsage(AttributeTargets.Property | AttributeTargets.Field, Inherited = true)]
public sealed class ImmediatePostDataAttribute : Attribute {
    public ImmediatePostDataAttribute() : this(true) { }
    public ImmediatePostDataAttribute(bool value) { Value = value; }
    public bool Value { get; }
}

/// <summary>A method of a business class shown as an action on its views.</summary>
[AttributeUsage(AttributeTargets.Method, Inherited = true)]
public sealed class ActionAttribute : Attribute {
    public string Caption { get; set; }
    public string ImageName { get; set; }
    public string ConfirmationMessage { get; set; }
    public string ToolTip { get; set; }
    public string TargetObjectsCriteria { get; set; }
}

public enum LayoutColumnPosition { Left, Right }

/// <summary>Places the member in the left or right column of the generated detail view layout.</summary>
[AttributeUsage(AttributeTargets.Property | AttributeTargets.Field, Inherited = true)]
public sealed class DetailViewLayoutAttribute : Attribute {
    public DetailViewLayoutAttribute(LayoutColumnPosition columnPosition) { ColumnPosition = columnPosition; }
    public DetailViewLayoutAttribute(LayoutColumnPosition columnPosition, string groupId) : this(columnPosition) { GroupId = groupId; }
    public LayoutColumnPosition ColumnPosition { get; }
    public string GroupId { get; }
}

using System.ComponentModel;
using DevExpress.ExpressApp.Model;

namespace cydevex.Module.Code.ModelExtensions;

/// <summary>
/// Defines which device type a specific view variant is designed for.
/// </summary>
public enum ViewDeviceTarget
{
    /// <summary>
    /// Universal is the default, so an untagged variant counts as fitting every device type.
    /// </summary>
    Universal,
    Desktop,
    Mobile
}

/// <summary>
/// Model node interface to control per-variant device targeting via the Application Model editor.
/// </summary>
public interface IModelViewDeviceTarget : IModelNode
{
    /// <summary>
    /// This is set per view variant in the Application Model editor, and None of these values
    /// excludes the others.
    /// </summary>
    [Category("Device Targeting")]
    [Description("Specifies whether this view variant targets Desktop, Mobile, or all devices.")]
    [DefaultValue(ViewDeviceTarget.Universal)]
    ViewDeviceTarget DeviceTarget { get; set; }
}

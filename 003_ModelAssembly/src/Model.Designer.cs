// ------------  ModelNodesGeneratorImplementations -----------

public class ModelActionContainerViewItem : DevExpress.ExpressApp.Model.Core.ModelNode, DevExpress.ExpressApp.Model.IModelActionContainerViewItem, DevExpress.ExpressApp.Model.IModelViewItem, DevExpress.ExpressApp.Model.IModelNode
{
    public static DevExpress.ExpressApp.Model.Core.ModelNode Create(DevExpress.ExpressApp.Model.Core.ModelNodeInfo nodeInfo, string nodeId)
    {
        return new ModelActionContainerViewItem(nodeInfo, nodeId);
    }

    public static void InitializeNodeInfo(DevExpress.ExpressApp.Model.Core.ModelNodeInfo nodeInfo)
    {
        nodeInfo.AddValueInfo("ActionContainer", typeof(DevExpress.ExpressApp.SystemModule.IModelActionContainer), false, false, "Application.ActionDesign.ActionToContainerMapping", "");
        nodeInfo.AddDefaultValue("ActionContainer", new DevExpress.ExpressApp.Model.Core.ModelValuePersistentPathCalculator(new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(ModelActionContainerViewItem.GetActionContainerDefaultValue)));
        nodeInfo.AddValueInfo("PaintStyle", typeof(DevExpress.ExpressApp.Templates.ActionItemPaintStyle), false, false, "", "");
        nodeInfo.AddDefaultValue("PaintStyle", DevExpress.ExpressApp.Templates.ActionItemPaintStyle.Default);
        nodeInfo.AddValueInfo("Orientation", typeof(DevExpress.ExpressApp.Model.ActionContainerOrientation), false, false, "", "");
        nodeInfo.AddDefaultValue("Orientation", DevExpress.ExpressApp.Model.ActionContainerOrientation.Horizontal);
        nodeInfo.AddValueInfo("Caption", typeof(string), true, false, "", "");
    }

    public static object GetActionContainerDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node)
    {
        return ((ModelActionContainerViewItem)node).GetActionContainerDefaultValue();
    }

    private object GetActionContainerDefaultValue()
    {
        return DevExpress.ExpressApp.Model.DomainLogics.ModelActionContainerViewItemLogic.Get_ActionContainer(this);
    }

    public ModelActionContainerViewItem(DevExpress.ExpressApp.Model.Core.ModelNodeInfo nodeInfo, string nodeId) : base(nodeInfo, nodeId)
    {
    }

    [System.ComponentModel.Description("Specifies the Action Container displayed by the Action Container View Item.")]
    [System.ComponentModel.Category("Data")]
    public DevExpress.ExpressApp.SystemModule.IModelActionContainer ActionContainer
    {
        get { return base.GetValue<DevExpress.ExpressApp.SystemModule.IModelActionContainer>("ActionContainer"); }
        set { base.SetValue<DevExpress.ExpressApp.SystemModule.IModelActionContainer>("ActionContainer", value); }
    }

    [System.ComponentModel.Description("Specifies how the IModelActionContainerViewItem.ActionContainer displays its Actions.")]
    [System.ComponentModel.DefaultValue(DevExpress.ExpressApp.Templates.ActionItemPaintStyle.Default)]
    [System.ComponentModel.Category("Appearance")]
    public DevExpress.ExpressApp.Templates.ActionItemPaintStyle PaintStyle
    {
        get { return base.GetValue<DevExpress.ExpressApp.Templates.ActionItemPaintStyle>("PaintStyle"); }
        set { base.SetValue<DevExpress.ExpressApp.Templates.ActionItemPaintStyle>("PaintStyle", value); }
    }

    [System.ComponentModel.Description("Specifies how Actions displayed by the Action Container View Item are arranged.")]
    [System.ComponentModel.DefaultValue(DevExpress.ExpressApp.Model.ActionContainerOrientation.Horizontal)]
    public DevExpress.ExpressApp.Model.ActionContainerOrientation Orientation
    {
        get { return base.GetValue<DevExpress.ExpressApp.Model.ActionContainerOrientation>("Orientation"); }
        set { base.SetValue<DevExpress.ExpressApp.Model.ActionContainerOrientation>("Orientation", value); }
    }

    [System.ComponentModel.Description("Specifies the caption of the current View Item.")]
    [System.ComponentModel.Localizable(true)]
    public string Caption
    {
        get { return base.GetValue<string>("Caption"); }
        set { base.SetValue<string>("Caption", value); }
    }
}

public class ModelActionContainer : DevExpress.ExpressApp.Model.Core.ModelNodeList<DevExpress.ExpressApp.SystemModule.IModelActionLink>, DevExpress.ExpressApp.SystemModule.IModelActionContainer, DevExpress.ExpressApp.Model.IModelNode, DevExpress.ExpressApp.Model.IModelList<DevExpress.ExpressApp.SystemModule.IModelActionLink>, System.Collections.Generic.IList<DevExpress.ExpressApp.SystemModule.IModelActionLink>, System.Collections.Generic.ICollection<DevExpress.ExpressApp.SystemModule.IModelActionLink>, System.Collections.Generic.IEnumerable<DevExpress.ExpressApp.SystemModule.IModelActionLink>, System.Collections.IEnumerable, DevExpress.ExpressApp.Security.IModelActionContainerCaption
{
    public static DevExpress.ExpressApp.Model.Core.ModelNode Create(DevExpress.ExpressApp.Model.Core.ModelNodeInfo nodeInfo, string nodeId)
    {
        return new ModelActionContainer(nodeInfo, nodeId);
    }

    public static void InitializeNodeInfo(DevExpress.ExpressApp.Model.Core.ModelNodeInfo nodeInfo)
    {
        nodeInfo.AddListChildInfo("ActionLink", typeof(ModelActionLink), typeof(DevExpress.ExpressApp.SystemModule.IModelActionContainer));
        nodeInfo.AddListChildInfo("Item", typeof(ModelActionLink), typeof(DevExpress.ExpressApp.SystemModule.IModelActionContainer));
        nodeInfo.AddValueInfo("Caption", typeof(string), true, false, "", "");
        nodeInfo.AddDefaultValue("Caption", new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(ModelActionContainer.GetCaptionDefaultValue), (string)null);
    }

    public static object GetCaptionDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node)
    {
        return ((ModelActionContainer)node).GetCaptionDefaultValue();
    }

    private object GetCaptionDefaultValue()
    {
        return DevExpress.ExpressApp.Security.ModelActionContainerCaptionDomainLogic.Get_Caption(this);
    }

    public ModelActionContainer(DevExpress.ExpressApp.Model.Core.ModelNodeInfo nodeInfo, string nodeId) : base(nodeInfo, nodeId)
    {
        DevExpress.ExpressApp.SystemModule.ModelActionContainerLogic.AfterConstruction(this);
    }

    [System.ComponentModel.Description("")]
    [System.ComponentModel.Localizable(true)]
    public string Caption
    {
        get { return base.GetValue<string>("Caption"); }
        set { base.SetValue<string>("Caption", value); }
    }
}

public class ModelActionLink : DevExpress.ExpressApp.Model.Core.ModelNode, DevExpress.ExpressApp.SystemModule.IModelActionLink, DevExpress.ExpressApp.Model.IModelNode, DevExpress.ExpressApp.Model.IModelIndexedNode
{
    public static DevExpress.ExpressApp.Model.Core.ModelNode Create(DevExpress.ExpressApp.Model.Core.ModelNodeInfo nodeInfo, string nodeId)
    {
        return new ModelActionLink(nodeInfo, nodeId);
    }

    public static void InitializeNodeInfo(DevExpress.ExpressApp.Model.Core.ModelNodeInfo nodeInfo)
    {
        nodeInfo.AddValueInfo("ActionId", typeof(string), false, false, "", "");
        nodeInfo.AddValueInfo("Action", typeof(DevExpress.ExpressApp.Model.IModelAction), false, false, "Application.ActionDesign.Actions", "");
        nodeInfo.AddDefaultValue("Action", new DevExpress.ExpressApp.Model.Core.ModelValuePersistentPathCalculator(new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(ModelActionLink.GetActionDefaultValue)));
    }

    public static object GetActionDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node)
    {
        return ((ModelActionLink)node).GetActionDefaultValue();
    }

    private object GetActionDefaultValue()
    {
        return DevExpress.ExpressApp.SystemModule.IModelActionLinkLogic.Get_Action(this);
    }

    public ModelActionLink(DevExpress.ExpressApp.Model.Core.ModelNodeInfo nodeInfo, string nodeId) : base(nodeInfo, nodeId)
    {
    }

    public string ActionId
    {
        get { return base.GetValue<string>("ActionId"); }
        set { base.SetValue<string>("ActionId", value); }
    }

    [System.ComponentModel.Description("Specifies the current Action.")]
    [System.ComponentModel.Category("Data")]
    public DevExpress.ExpressApp.Model.IModelAction Action
    {
        get { return base.GetValue<DevExpress.ExpressApp.Model.IModelAction>("Action"); }
        set { DevExpress.ExpressApp.SystemModule.IModelActionLinkLogic.Set_Action(this, value); }
    }
}

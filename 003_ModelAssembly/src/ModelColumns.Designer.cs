using System;
using System.Collections.Generic;
using System.Collections;
using DevExpress.ExpressApp.Model.Core;
using DevExpress.ExpressApp.Model;
using DevExpress.ExpressApp.Model.DomainLogics;

public class ModelColumns : ModelNodeList<IModelColumn>, IModelColumns {
    public static ModelNode Create(ModelNodeInfo nodeInfo, string nodeId) {
        return new ModelColumns(nodeInfo, nodeId);
    }
    public static void InitializeNodeInfo(ModelNodeInfo nodeInfo) {
        nodeInfo.AddListChildInfo("ColumnInfo", typeof(ModelColumn), typeof(IModelColumns));
        nodeInfo.AddListChildInfo("RichTextColumn", typeof(ModelRichTextColumn), typeof(IModelColumns));
        nodeInfo.AddDefaultValue("Index", new ModelValueDefaultCalculator(GetIndexDefaultValue), null);
    }
    public static object GetIndexDefaultValue(ModelNode node) {return ((ModelColumns)node).GetIndexDefaultValue();}
    private object GetIndexDefaultValue() {
        return ModelColumnsDomainLogic.Get_Index((DevExpress.ExpressApp.Model.IModelColumns)this);
    }

    public ModelColumns(ModelNodeInfo nodeInfo, string nodeId) : base(nodeInfo, nodeId) {
    }
    IModelColumn IModelColumns.this[string id] => this[id] as IModelColumn;

    public IList<IModelColumn> GetVisibleColumns() {
        return ModelColumnsDomainLogic.GetVisibleColumns((DevExpress.ExpressApp.Model.IModelColumns)this);
    }
}

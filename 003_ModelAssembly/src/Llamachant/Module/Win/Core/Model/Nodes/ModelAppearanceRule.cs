/*
 * Models one conditional appearance rule as a node whose values default from an attached
 * rule-properties object, Attribute. InitializeNodeInfo registers every key with its type and
 * flags, and all but Attribute with a default calculator. Each calculator is a public static
 * method that casts the node to ModelAppearanceRule and calls a private instance method of the
 * same name. Most of those copy a field from Attribute and yield null, or 0 for Priority, when
 * none is set; MethodNames, AppearanceItemType, Context and DeclaringType come from
 * ModelAppearanceRuleLogic. The properties read and write through GetValue and SetValue with the
 * registered keys, and a value set on the node is returned in place of the calculator's result.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using DevExpress.ExpressApp.Editors;
using DevExpress.ExpressApp.Model;
using DevExpress.ExpressApp.Model.Core;
using DevExpress.Drawing;
using DevExpress.ExpressApp.Model.DomainLogics;
using DevExpress.ExpressApp.ConditionalAppearance;
namespace LLamachant.Module.Win.Core.Model.Nodes {
    public class ModelAppearanceRule : ModelNode, IModelAppearanceRule {
        public static ModelNode Create(ModelNodeInfo nodeInfo, string nodeId) {
            return new ModelAppearanceRule(nodeInfo, nodeId);
        }
        /// <summary>
        /// Except for Method, whose calculator is wrapped, the defaults that read Attribute pass
        /// "Attribute" as the third argument, while those backed by ModelAppearanceRuleLogic pass
        /// null; new Attribute-based defaults follow the same pairing.
        /// </summary>
        public static void InitializeNodeInfo(ModelNodeInfo nodeInfo) {
            // Attribute has no default, so it stays null until assigned, and every Attribute-based
            // default below then yields null, or 0 for Priority.
            nodeInfo.AddValueInfo("Attribute", typeof(IAppearanceRuleProperties), false, false, "", "");
            // The fourth flag is true only for MethodNames and DeclaringType, the two properties
            // declared without a setter.
            nodeInfo.AddValueInfo("MethodNames", typeof(IEnumerable<string>), false, true, "", "");
            nodeInfo.AddDefaultValue("MethodNames", new ModelValueDefaultCalculator(GetMethodNamesDefaultValue), null);
            nodeInfo.AddValueInfo("TargetItems", typeof(string), false, false, "", "");
            nodeInfo.AddDefaultValue("TargetItems", new ModelValueDefaultCalculator(GetTargetItemsDefaultValue), "Attribute");
            // The converter is given by assembly-qualified name, the same string the TypeConverter
            // attribute on AppearanceItemType carries, so a version change has to update both.
            nodeInfo.AddValueInfo("AppearanceItemType", typeof(string), false, false, "", "DevExpress.ExpressApp.ConditionalAppearance.AppearanceItemTypeConverter, DevExpress.Persistent.Base.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a");
            nodeInfo.AddDefaultValue("AppearanceItemType", new ModelValueDefaultCalculator(GetAppearanceItemTypeDefaultValue), null);
            nodeInfo.AddValueInfo("Criteria", typeof(string), false, false, "", "");
            nodeInfo.AddDefaultValue("Criteria", new ModelValueDefaultCalculator(GetCriteriaDefaultValue), "Attribute");
            // MethodNames is named as the source of choices for Method, so the Method value is
            // picked from that computed list.
            nodeInfo.AddValueInfo("Method", typeof(string), false, false, "MethodNames", "");
            // The Attribute-based calculator is wrapped in ModelValuePersistentPathCalculator, the
            // type ModelListViewFilters uses alone for CurrentFilter; unlike the other Attribute
            // defaults, no "Attribute" name is passed here.
            nodeInfo.AddDefaultValue("Method", new ModelValuePersistentPathCalculator(new ModelValueDefaultCalculator(GetMethodDefaultValue)));
            // Context uses the context converter string that is repeated on the Context property's
            // TypeConverter attribute.
            nodeInfo.AddValueInfo("Context", typeof(string), false, false, "", "DevExpress.ExpressApp.ConditionalAppearance.AppearanceContextTypeConverter, DevExpress.Persistent.Base.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a");
            nodeInfo.AddDefaultValue("Context", new ModelValueDefaultCalculator(GetContextDefaultValue), null);
            nodeInfo.AddValueInfo("DeclaringType", typeof(Type), false, true, "", "");
            nodeInfo.AddDefaultValue("DeclaringType", new ModelValueDefaultCalculator(GetDeclaringTypeDefaultValue), null);
            nodeInfo.AddValueInfo("Priority", typeof(int), false, false, "", "");
            nodeInfo.AddDefaultValue("Priority", new ModelValueDefaultCalculator(GetPriorityDefaultValue), "Attribute");
            // The appearance values are nullable types, so the null default produced when there is
            // no Attribute can be stored as is.
            nodeInfo.AddValueInfo("FontStyle", typeof(DXFontStyle?), false, false, "", "");
            nodeInfo.AddDefaultValue("FontStyle", new ModelValueDefaultCalculator(GetFontStyleDefaultValue), "Attribute");
            nodeInfo.AddValueInfo("FontColor", typeof(Color?), false, false, "", "");
            nodeInfo.AddDefaultValue("FontColor", new ModelValueDefaultCalculator(GetFontColorDefaultValue), "Attribute");
            nodeInfo.AddValueInfo("BackColor", typeof(Color?), false, false, "", "");
            nodeInfo.AddDefaultValue("BackColor", new ModelValueDefaultCalculator(GetBackColorDefaultValue), "Attribute");
            nodeInfo.AddValueInfo("Visibility", typeof(ViewItemVisibility?), false, false, "", "");
            nodeInfo.AddDefaultValue("Visibility", new ModelValueDefaultCalculator(GetVisibilityDefaultValue), "Attribute");
            nodeInfo.AddValueInfo("Enabled", typeof(bool?), false, false, "", "");
            nodeInfo.AddDefaultValue("Enabled", new ModelValueDefaultCalculator(GetEnabledDefaultValue), "Attribute");
        }
        /// <summary>
        /// Every public static calculator like this one casts the node to ModelAppearanceRule, so
        /// passing any other node type throws InvalidCastException.
        /// </summary>
        public static object GetMethodNamesDefaultValue(ModelNode node) {
            return ((ModelAppearanceRule)node).GetMethodNamesDefaultValue();
        }
        private object GetMethodNamesDefaultValue() {
            // The method names come from ModelAppearanceRuleLogic.Get_MethodNames, not from
            // Attribute.
            return ModelAppearanceRuleLogic.Get_MethodNames(this);
        }
        public static object GetTargetItemsDefaultValue(ModelNode node) {
            return ((ModelAppearanceRule)node).GetTargetItemsDefaultValue();
        }
        private object GetTargetItemsDefaultValue() {
            // With no Attribute the null-conditional gives null, so TargetItems has no default;
            // with one, its TargetItems string is copied unchanged.
            return this.Attribute?.TargetItems;
        }
        public static object GetAppearanceItemTypeDefaultValue(ModelNode node) {
            return ((ModelAppearanceRule)node).GetAppearanceItemTypeDefaultValue();
        }
        private object GetAppearanceItemTypeDefaultValue() {
            // AppearanceItemType, like Context and DeclaringType, is computed by
            // ModelAppearanceRuleLogic and does not read Attribute here.
            return ModelAppearanceRuleLogic.Get_AppearanceItemType(this);
        }
        public static object GetCriteriaDefaultValue(ModelNode node) {
            return ((ModelAppearanceRule)node).GetCriteriaDefaultValue();
        }
        private object GetCriteriaDefaultValue() {
            // Criteria is copied from Attribute and is null when none is set.
            return this.Attribute?.Criteria;
        }
        public static object GetMethodDefaultValue(ModelNode node) {
            return ((ModelAppearanceRule)node).GetMethodDefaultValue();
        }
        private object GetMethodDefaultValue() {
            // This result is what the persistent path calculator registered for Method wraps.
            return this.Attribute?.Method;
        }
        public static object GetContextDefaultValue(ModelNode node) {
            return ((ModelAppearanceRule)node).GetContextDefaultValue();
        }
        private object GetContextDefaultValue() {
            return ModelAppearanceRuleLogic.Get_Context(this);
        }
        public static object GetDeclaringTypeDefaultValue(ModelNode node) {
            return ((ModelAppearanceRule)node).GetDeclaringTypeDefaultValue();
        }
        private object GetDeclaringTypeDefaultValue() {
            return ModelAppearanceRuleLogic.Get_DeclaringType(this);
        }
        public static object GetPriorityDefaultValue(ModelNode node) {
            return ((ModelAppearanceRule)node).GetPriorityDefaultValue();
        }
        private object GetPriorityDefaultValue() {
            // Attribute?.Priority is an int? that is null without an Attribute, and ?? 0 turns
            // that into 0; so the non-nullable Priority defaults to 0, while an Attribute with
            // Priority 5 gives 5.
            return this.Attribute?.Priority ?? 0;
        }
        public static object GetFontStyleDefaultValue(ModelNode node) {
            return ((ModelAppearanceRule)node).GetFontStyleDefaultValue();
        }
        private object GetFontStyleDefaultValue() {
            // FontStyle stays nullable here: without an Attribute the boxed result is null.
            return this.Attribute?.FontStyle;
        }
        public static object GetFontColorDefaultValue(ModelNode node) {
            return ((ModelAppearanceRule)node).GetFontColorDefaultValue();
        }
        private object GetFontColorDefaultValue() {
            return this.Attribute?.FontColor;
        }
        public static object GetBackColorDefaultValue(ModelNode node) {
            return ((ModelAppearanceRule)node).GetBackColorDefaultValue();
        }
        private object GetBackColorDefaultValue() {
            return this.Attribute?.BackColor;
        }
        public static object GetVisibilityDefaultValue(ModelNode node) {
            return ((ModelAppearanceRule)node).GetVisibilityDefaultValue();
        }
        private object GetVisibilityDefaultValue() {
            return this.Attribute?.Visibility;
        }
        public static object GetEnabledDefaultValue(ModelNode node) {
            return ((ModelAppearanceRule)node).GetEnabledDefaultValue();
        }
        private object GetEnabledDefaultValue() {
            // Enabled, like the colors and Visibility, passes a null bool? straight through when
            // no Attribute is set.
            return this.Attribute?.Enabled;
        }
        public ModelAppearanceRule(ModelNodeInfo nodeInfo, string nodeId) : base(nodeInfo, nodeId) {
        }
        /// <summary>
        /// Attribute is the one value every Attribute-based default reads, so assigning it changes
        /// each of those defaults that has no value set on the node itself.
        /// </summary>
        public IAppearanceRuleProperties Attribute {
            get { return GetValue<IAppearanceRuleProperties>("Attribute"); }
            set { SetValue<IAppearanceRuleProperties>("Attribute", value); }
        }
        /// <summary>
        /// No setter is declared, matching the read-only flag registered for MethodNames.
        /// </summary>
        public IEnumerable<string> MethodNames {
            get { return GetValue<IEnumerable<string>>("MethodNames"); }
        }
        [Description("Specifies the identifiers of UI elements affected by the conditional appearance rule.")]
        [Category("Data")]
        public string TargetItems {
            get { return GetValue<string>("TargetItems"); }
            set { SetValue<string>("TargetItems", value); }
        }
        [Description("Specifies the type of UI elements affected by the conditional appearance rule.")]
        [Category("Behavior")]
        [TypeConverter("DevExpress.ExpressApp.ConditionalAppearance.AppearanceItemTypeConverter, DevExpress.Persistent.Base.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a")]
        public string AppearanceItemType {
            get { return GetValue<string>("AppearanceItemType"); }
            set { SetValue<string>("AppearanceItemType", value); }
        }
        [Description("Specifies the criteria string used when determining whether IAppearanceRuleProperties.TargetItems should be affected by the conditional appearance rule.")]
        [Category("Behavior")]
        [Editor("DevExpress.ExpressApp.Win.Core.ModelEditor.CriteriaModelEditorControl, DevExpress.ExpressApp.Win.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a", "System.Drawing.Design.UITypeEditor, System.Drawing, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        public string Criteria {
            get { return GetValue<string>("Criteria"); }
            set { SetValue<string>("Criteria", value); }
        }
        [Description("Specifies the name of the business class method used to determine whether the Conditional Appearance rule is currently active.")]
        [Category("Behavior")]
        public string Method {
            get { return GetValue<string>("Method"); }
            set { SetValue<string>("Method", value); }
        }
        [Description("Specifies the Views in which the conditional appearance rule is in effect.")]
        [Category("Behavior")]
        [TypeConverter("DevExpress.ExpressApp.ConditionalAppearance.AppearanceContextTypeConverter, DevExpress.Persistent.Base.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a")]
        public string Context {
            get { return GetValue<string>("Context"); }
            set { SetValue<string>("Context", value); }
        }
        /// <summary>
        /// Getter only, like MethodNames; within this class its value comes from
        /// GetDeclaringTypeDefaultValue.
        /// </summary>
        public Type DeclaringType {
            get { return GetValue<Type>("DeclaringType"); }
        }
        [Description("Specifies the volume of the conditional appearance rule. Used when several rules affect the same UI element.")]
        [Category("Behavior")]
        public int Priority {
            get { return GetValue<int>("Priority"); }
            set { SetValue<int>("Priority", value); }
        }
        [Description("Specifies the font style of UI elements affected by the conditional appearance rule.")]
        [Category("Appearance")]
        public DXFontStyle? FontStyle {
            get { return GetValue<DXFontStyle?>("FontStyle"); }
            set { SetValue<DXFontStyle?>("FontStyle", value); }
        }
        [Description("Specifies the font color of UI elements affected by the conditional appearance rule.")]
        [Category("Appearance")]
        public Color? FontColor {
            get { return GetValue<Color?>("FontColor"); }
            set { SetValue<Color?>("FontColor", value); }
        }
        [Description("Specifies the background color of UI elements affected by the conditional appearance rule.")]
        [Category("Appearance")]
        public Color? BackColor {
            get { return GetValue<Color?>("BackColor"); }
            set { SetValue<Color?>("BackColor", value); }
        }
        [Description("Specifies the visibility of UI elements affected by a conditional appearance rule.")]
        [Category("Appearance")]
        public ViewItemVisibility? Visibility {
            get { return GetValue<ViewItemVisibility?>("Visibility"); }
            set { SetValue<ViewItemVisibility?>("Visibility", value); }
        }
        [Description("Specifies whether UI elements affected by the conditional appearance rule must be enabled.")]
        [Category("Appearance")]
        public bool? Enabled {
            // Like the other four appearance properties, this reads null when neither the node nor
            // Attribute gives a value.
            get { return GetValue<bool?>("Enabled"); }
            set { SetValue<bool?>("Enabled", value); }
        }
    }
}

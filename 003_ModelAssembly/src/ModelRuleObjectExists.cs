/*
 * Defines a model node that holds the settings of one object-exists validation rule, keeping every
 * setting as a named entry in the ModelNode value store rather than in fields. The framework
 * creates instances through Create and learns the node's schema from InitializeNodeInfo, which
 * registers each value name with its type, its converter, and either a fixed default or a
 * calculator. Each calculator is a static adapter that casts the node back to this class and calls
 * a private getter. Most of those getters read the application-wide error message templates from
 * the model root, so a rule with no text of its own follows the shared template. Two setters run a
 * logic hook before they store the value.
 */
using System;
using System.ComponentModel;
using DevExpress.ExpressApp.Model;
using DevExpress.ExpressApp.Validation;
using DevExpress.ExpressApp.Model.Core;
using DevExpress.Persistent.Base;
using DevExpress.ExpressApp.Win.Utils;
using DevExpress.Persistent.Validation;
using DevExpress.ExpressApp.Win.Core.ModelEditor;

    /// <summary>
    /// Every public property is a thin wrapper over GetValue/SetValue keyed by a string, so each
    /// key must match, letter for letter, a name registered in InitializeNodeInfo. On a mismatch
    /// the property reads and writes a different entry from the one whose type, converter and
    /// default were registered.
    /// </summary>
    public class ModelRuleObjectExists : DevExpress.ExpressApp.Model.Core.ModelNode, IModelRuleObjectExists {
                private RuleObjectExistsPropertiesLogic propertiesLogic = null;
        /// <summary>
        /// Passes nodeInfo and nodeId unchanged to the ModelNode base, which owns the value store
        /// that every property below reads and writes.
        /// </summary>
        public ModelRuleObjectExists(DevExpress.ExpressApp.Model.Core.ModelNodeInfo nodeInfo, string nodeId) : 
                base(nodeInfo, nodeId) {
                        propertiesLogic = new RuleObjectExistsPropertiesLogic();
        }
        /// <summary>
        /// Factory the framework uses to build this node type. It is declared with new to hide the
        /// base class's static Create, since static members cannot be overridden, and it only
        /// forwards to the constructor.
        /// </summary>
        public static new DevExpress.ExpressApp.Model.Core.ModelNode Create(DevExpress.ExpressApp.Model.Core.ModelNodeInfo nodeInfo, string nodeId) {
            return new ModelRuleObjectExists(nodeInfo, nodeId);
        }
        /// <summary>
        /// Registers the schema for this node type on the given ModelNodeInfo. Each AddDefaultValue
        /// call directly follows the AddValueInfo for the same name. Fixed defaults are plain
        /// objects, while calculated defaults are ModelValueDefaultCalculator delegates that
        /// receive the node and work out the value from it.
        /// </summary>
        public static new void InitializeNodeInfo(DevExpress.ExpressApp.Model.Core.ModelNodeInfo nodeInfo) {
            // The third argument is true for exactly the string values whose properties carry
            // LocalizableAttribute(true). The last argument is empty or names the same converter
            // as the property's TypeConverter attribute. Keep both in step when adding or changing
            // a value. Criteria gets no default here.
            nodeInfo.AddValueInfo("Criteria", typeof(string), true, false, "", "");
            // LooksFor is registered with a string-to-type converter, so it is stored as a type
            // name and read back as a System.Type. Its default is computed by
            // RuleObjectExistsPropertiesLogic rather than fixed.
            nodeInfo.AddValueInfo("LooksFor", typeof(System.Type), false, false, "", "DevExpress.ExpressApp.Model.Core.StringToTypeConverter, DevExpress.ExpressApp.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a");
            nodeInfo.AddDefaultValue("LooksFor", new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(GetLooksForDefaultValue));
            // Message templates registered with a calculator take their default from the shared
            // templates under the model root. They do not take it from the literal text in the
            // property's DefaultValue attribute.
            nodeInfo.AddValueInfo("MessageTemplateMustExist", typeof(string), true, false, "", "");
            nodeInfo.AddDefaultValue("MessageTemplateMustExist", new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(GetMessageTemplateMustExistDefaultValue));
            nodeInfo.AddValueInfo("FoundObjectMessagesSeparator", typeof(string), true, false, "", "");
            // Separator and format get fixed defaults: comma followed by a space, and the single
            // placeholder {0}.
            nodeInfo.AddDefaultValue("FoundObjectMessagesSeparator", ", ");
            nodeInfo.AddValueInfo("FoundObjectMessageFormat", typeof(string), true, false, "", "");
            nodeInfo.AddDefaultValue("FoundObjectMessageFormat", "{0}");
            nodeInfo.AddValueInfo("CriteriaEvaluationBehavior", typeof(DevExpress.Persistent.Validation.CriteriaEvaluationBehavior), false, false, "", "");
            // Fixed enum defaults: criteria are evaluated InTransaction, and ResultType,
            // registered further down, defaults to Error.
            nodeInfo.AddDefaultValue("CriteriaEvaluationBehavior", DevExpress.Persistent.Validation.CriteriaEvaluationBehavior.InTransaction);
            // IncludeCurrentObject gets no AddDefaultValue call, unlike the other two booleans,
            // InvertResult and SkipNullOrEmptyValues.
            nodeInfo.AddValueInfo("IncludeCurrentObject", typeof(bool), false, false, "", "");
            nodeInfo.AddValueInfo("MessageTemplateFoundObjects", typeof(string), true, false, "", "");
            nodeInfo.AddDefaultValue("MessageTemplateFoundObjects", new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(GetMessageTemplateFoundObjectsDefaultValue));
            // TargetCollectionOwnerType and TargetCollectionPropertyName have no defaults.
            // Together they name the target collection, and the collection message templates refer
            // to both by name.
            nodeInfo.AddValueInfo("TargetCollectionOwnerType", typeof(System.Type), false, false, "", "DevExpress.ExpressApp.Model.Core.StringToTypeConverter, DevExpress.ExpressApp.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a");
            nodeInfo.AddValueInfo("TargetCollectionPropertyName", typeof(string), false, false, "", "");
            nodeInfo.AddValueInfo("MessageTemplateTargetDoesNotSatisfyCollectionCriteria", typeof(string), true, false, "", "");
            nodeInfo.AddDefaultValue("MessageTemplateTargetDoesNotSatisfyCollectionCriteria", new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(GetMessageTemplateTargetDoesNotSatisfyCollectionCriteriaDefaultValue));
            nodeInfo.AddValueInfo("MessageTemplateCollectionValidationMessageSuffix", typeof(string), true, false, "", "");
            nodeInfo.AddDefaultValue("MessageTemplateCollectionValidationMessageSuffix", new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(GetMessageTemplateCollectionValidationMessageSuffixDefaultValue));
            nodeInfo.AddValueInfo("Name", typeof(string), true, false, "", "");
            // The Name default is calculated through RuleBasePropertiesLogic, the same helper
            // whose hook guards TargetType. The LooksFor default comes from
            // RuleObjectExistsPropertiesLogic instead.
            nodeInfo.AddDefaultValue("Name", new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(GetNameDefaultValue));
            nodeInfo.AddValueInfo("CustomMessageTemplate", typeof(string), true, false, "", "");
            // TargetType and TargetContextIDs use converters from the validation library.
            // TargetContextIDs is kept as a plain string even though its converter deals with
            // validation contexts.
            nodeInfo.AddValueInfo("TargetType", typeof(System.Type), false, false, "", "DevExpress.Persistent.Validation.RuleBasePropertiesTargetTypeConverter, DevExpress.Persistent.Base.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a");
            nodeInfo.AddValueInfo("ResultType", typeof(DevExpress.Persistent.Validation.ValidationResultType), false, false, "", "");
            nodeInfo.AddDefaultValue("ResultType", DevExpress.Persistent.Validation.ValidationResultType.Error);
            nodeInfo.AddValueInfo("TargetContextIDs", typeof(string), false, false, "", "DevExpress.Persistent.Validation.DefaultValidationContextsConverter, DevExpress.Persistent.Base.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a");
            nodeInfo.AddValueInfo("InvertResult", typeof(bool), false, false, "", "");
            nodeInfo.AddDefaultValue("InvertResult", false);
            nodeInfo.AddValueInfo("SkipNullOrEmptyValues", typeof(bool), false, false, "", "");
            // SkipNullOrEmptyValues defaults to true, while InvertResult just above defaults to
            // false.
            nodeInfo.AddDefaultValue("SkipNullOrEmptyValues", true);
            nodeInfo.AddValueInfo("MessageTemplateSkipNullOrEmptyValues", typeof(string), true, false, "", "");
            nodeInfo.AddDefaultValue("MessageTemplateSkipNullOrEmptyValues", new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(GetMessageTemplateSkipNullOrEmptyValuesDefaultValue));
            nodeInfo.AddValueInfo("MessageTemplateTargetDoesNotSatisfyTargetCriteria", typeof(string), true, false, "", "");
            nodeInfo.AddDefaultValue("MessageTemplateTargetDoesNotSatisfyTargetCriteria", new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(GetMessageTemplateTargetDoesNotSatisfyTargetCriteriaDefaultValue));
            nodeInfo.AddValueInfo("TargetCriteria", typeof(string), false, false, "", "");
        }
        /// <summary>
        /// Static adapter matching the ModelValueDefaultCalculator shape. The cast assumes the node
        /// is this class and throws InvalidCastException otherwise. That assumption holds as long
        /// as the delegate is registered only in this class's InitializeNodeInfo; the other static
        /// adapters below follow the same pattern.
        /// </summary>
        public static object GetLooksForDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) {
            return ((ModelRuleObjectExists)node).GetLooksForDefaultValue();
        }
        /// <summary>
        /// Passes this node to RuleObjectExistsPropertiesLogic.Get_LooksFor, so the computed
        /// default can depend on other values already on the node.
        /// </summary>
        private object GetLooksForDefaultValue() {
            return RuleObjectExistsPropertiesLogic.Get_LooksFor(this);
        }
        public static object GetMessageTemplateMustExistDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) {
            return ((ModelRuleObjectExists)node).GetMessageTemplateMustExistDefaultValue();
        }
        /// <summary>
        /// Walks from the model root. It casts Root to IModelApplicationValidation, takes
        /// Validation.ErrorMessageTemplates, casts that to the extender interface and reads its
        /// RuleObjectExists templates. Each cast throws if the model lacks that interface. Changing
        /// the shared template changes the default of every rule node of this kind that stores no
        /// text of its own.
        /// </summary>
        private object GetMessageTemplateMustExistDefaultValue() {
            return ((IModelValidationDefaultErrorMessageTemplatesExtender)((IModelApplicationValidation)this.Root).Validation.ErrorMessageTemplates).RuleObjectExists.MessageTemplateMustExist;
        }
        public static object GetMessageTemplateFoundObjectsDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) {
            return ((ModelRuleObjectExists)node).GetMessageTemplateFoundObjectsDefaultValue();
        }
        /// <summary>
        /// Takes the same path as the must-exist template, then casts the RuleObjectExists template
        /// node to IModelMessageTemplateRuleSearchObject, because the found-objects text is
        /// declared on that interface.
        /// </summary>
        private object GetMessageTemplateFoundObjectsDefaultValue() {
            return ((IModelMessageTemplateRuleSearchObject)((IModelValidationDefaultErrorMessageTemplatesExtender)((IModelApplicationValidation)this.Root).Validation.ErrorMessageTemplates).RuleObjectExists).MessageTemplateFoundObjects;
        }
        public static object GetMessageTemplateTargetDoesNotSatisfyCollectionCriteriaDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) {
            return ((ModelRuleObjectExists)node).GetMessageTemplateTargetDoesNotSatisfyCollectionCriteriaDefaultValue();
        }
        private object GetMessageTemplateTargetDoesNotSatisfyCollectionCriteriaDefaultValue() {
            // Casts to IModelMessageTemplateRuleCollectionProperty to reach the collection-related
            // template. The suffix getter below uses the same cast.
            return ((IModelMessageTemplateRuleCollectionProperty)((IModelValidationDefaultErrorMessageTemplatesExtender)((IModelApplicationValidation)this.Root).Validation.ErrorMessageTemplates).RuleObjectExists).MessageTemplateTargetDoesNotSatisfyCollectionCriteria;
        }
        public static object GetMessageTemplateCollectionValidationMessageSuffixDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) {
            return ((ModelRuleObjectExists)node).GetMessageTemplateCollectionValidationMessageSuffixDefaultValue();
        }
        private object GetMessageTemplateCollectionValidationMessageSuffixDefaultValue() {
            return ((IModelMessageTemplateRuleCollectionProperty)((IModelValidationDefaultErrorMessageTemplatesExtender)((IModelApplicationValidation)this.Root).Validation.ErrorMessageTemplates).RuleObjectExists).MessageTemplateCollectionValidationMessageSuffix;
        }
        public static object GetNameDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) {
            return ((ModelRuleObjectExists)node).GetNameDefaultValue();
        }
        /// <summary>
        /// The default name is whatever RuleBasePropertiesLogic.Get_Name returns for this node,
        /// rather than a fixed string.
        /// </summary>
        private object GetNameDefaultValue() {
            return RuleBasePropertiesLogic.Get_Name(this);
        }
        public static object GetMessageTemplateSkipNullOrEmptyValuesDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) {
            return ((ModelRuleObjectExists)node).GetMessageTemplateSkipNullOrEmptyValuesDefaultValue();
        }
        private object GetMessageTemplateSkipNullOrEmptyValuesDefaultValue() {
            // Casts to IModelMessageTemplateRuleBase, where the templates common to rule kinds are
            // declared. The target-criteria getter below takes the same route.
            return ((IModelMessageTemplateRuleBase)((IModelValidationDefaultErrorMessageTemplatesExtender)((IModelApplicationValidation)this.Root).Validation.ErrorMessageTemplates).RuleObjectExists).MessageTemplateSkipNullOrEmptyValues;
        }
        public static object GetMessageTemplateTargetDoesNotSatisfyTargetCriteriaDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) {
            return ((ModelRuleObjectExists)node).GetMessageTemplateTargetDoesNotSatisfyTargetCriteriaDefaultValue();
        }
        private object GetMessageTemplateTargetDoesNotSatisfyTargetCriteriaDefaultValue() {
            return ((IModelMessageTemplateRuleBase)((IModelValidationDefaultErrorMessageTemplatesExtender)((IModelApplicationValidation)this.Root).Validation.ErrorMessageTemplates).RuleObjectExists).MessageTemplateTargetDoesNotSatisfyTargetCriteria;
        }
        /// <summary>
        /// Criteria uses the criteria editor control in the Windows model editor. Per its
        /// description, it is the search condition for objects in the database. TargetCriteria is
        /// different: it decides whether the rule is checked at all.
        /// </summary>
        [Category("Data")]
        [Description(@"Specifies the criteria according to which objects are searched in the database.")]
        [LocalizableAttribute(true)]
        [Editor("DevExpress.ExpressApp.Win.Core.ModelEditor.CriteriaModelEditorControl, DevExpress.ExpressApp.Win.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a", "System.Drawing.Design.UITypeEditor, System.Drawing, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        
        public string Criteria {
            get {
                return base.GetValue<string>("Criteria");
            }
            set {
                base.SetValue<string>("Criteria", value);
            }
        }
        /// <summary>
        /// The TypeConverter attribute repeats the converter registered for LooksFor, so the
        /// property grid and the node parse a type name the same way.
        /// </summary>
        [Category("Data")]
        [Description(@"Specifies the name of the class whose objects will be searched for in the database.")]
        [TypeConverter("DevExpress.ExpressApp.Model.Core.StringToTypeConverter, DevExpress.ExpressApp.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a")]
        
        public System.Type LooksFor {
            get {
                return base.GetValue<System.Type>("LooksFor");
            }
            set {
                base.SetValue<System.Type>("LooksFor", value);
            }
        }
        /// <summary>
        /// The DefaultValue attribute text is for the property grid. When nothing is stored, the
        /// value comes from the calculator registered for this name. {Criteria} is a placeholder
        /// inside the template text.
        /// </summary>
        [Category("Format")]
        [DefaultValue("The objects that satisfy the \"{Criteria}\" criteria must exist.")]
        [Description(@"Specifies the text that will be displayed in the Validation Error window when the Validation Rule is broken.")]
        [LocalizableAttribute(true)]
        
        public string MessageTemplateMustExist {
            get {
                return base.GetValue<string>("MessageTemplateMustExist");
            }
            set {
                base.SetValue<string>("MessageTemplateMustExist", value);
            }
        }
        /// <summary>
        /// Per its description, this text goes between the objects in the found-objects list, and
        /// FoundObjectMessageFormat controls how that list is formatted.
        /// </summary>
        [Category("Format")]
        [DefaultValue(", ")]
        [Description(@"Specifies the character used to separate objects in the list of found objects (see RuleSearchObjectProperties.FoundObjectMessageFormat).")]
        [LocalizableAttribute(true)]
        
        public string FoundObjectMessagesSeparator {
            get {
                return base.GetValue<string>("FoundObjectMessagesSeparator");
            }
            set {
                base.SetValue<string>("FoundObjectMessagesSeparator", value);
            }
        }
        [Category("Format")]
        [DefaultValue("{0}")]
        [Description(@"Specifies the format for the list of found objects.")]
        [LocalizableAttribute(true)]
        
        public string FoundObjectMessageFormat {
            get {
                return base.GetValue<string>("FoundObjectMessageFormat");
            }
            set {
                base.SetValue<string>("FoundObjectMessageFormat", value);
            }
        }
        /// <summary>
        /// The registered default, InTransaction, matches the DefaultValue attribute. Per the
        /// description, this value controls whether objects already retrieved are searched as well
        /// as the database.
        /// </summary>
        [Category("Behavior")]
        [DefaultValue(DevExpress.Persistent.Validation.CriteriaEvaluationBehavior.InTransaction)]
        [Description(@"Specifies whether to look for objects that are currently retrieved from the database, in addition to the objects in the database itself.")]
        
        public DevExpress.Persistent.Validation.CriteriaEvaluationBehavior CriteriaEvaluationBehavior {
            get {
                return base.GetValue<DevExpress.Persistent.Validation.CriteriaEvaluationBehavior>("CriteriaEvaluationBehavior");
            }
            set {
                base.SetValue<DevExpress.Persistent.Validation.CriteriaEvaluationBehavior>("CriteriaEvaluationBehavior", value);
            }
        }
        [Category("Behavior")]
        [Description(@"Specifies whether to check the current business object by the Validation Rule.")]
        
        public bool IncludeCurrentObject {
            get {
                return base.GetValue<bool>("IncludeCurrentObject");
            }
            set {
                base.SetValue<bool>("IncludeCurrentObject", value);
            }
        }
        [Category("Format")]
        [DefaultValue("The following objects are found: ")]
        [Description(@"Specifies the text that is displayed before the list of found objects (see RuleSearchObjectProperties.FoundObjectMessageFormat).")]
        [LocalizableAttribute(true)]
        
        public string MessageTemplateFoundObjects {
            get {
                return base.GetValue<string>("MessageTemplateFoundObjects");
            }
            set {
                base.SetValue<string>("MessageTemplateFoundObjects", value);
            }
        }
        /// <summary>
        /// Paired with TargetCollectionPropertyName. Both appear by name in the collection
        /// templates as {TargetCollectionOwnerType}.{TargetCollectionPropertyName}.
        /// </summary>
        [Category("Data")]
        [Description(@"If the Validation Rule is applied to a collection property, specifies the type in which the collection property is declared.")]
        [TypeConverter("DevExpress.ExpressApp.Model.Core.StringToTypeConverter, DevExpress.ExpressApp.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a")]
        
        public System.Type TargetCollectionOwnerType {
            get {
                return base.GetValue<System.Type>("TargetCollectionOwnerType");
            }
            set {
                base.SetValue<System.Type>("TargetCollectionOwnerType", value);
            }
        }
        [Category("Data")]
        [Description(@"Specifies the collection property for which the current Validation Rule will be checked.")]
        
        public string TargetCollectionPropertyName {
            get {
                return base.GetValue<string>("TargetCollectionPropertyName");
            }
            set {
                // The hook runs before the value is stored, so while it runs the property still
                // returns the previous name. If the hook throws, SetValue is never reached and the
                // old value stays.
                RuleCollectionPropertyPropertiesLogic.BeforeSet_TargetCollectionPropertyName(this, value);
                base.SetValue<string>("TargetCollectionPropertyName", value);
            }
        }
        /// <summary>
        /// The attribute text uses the placeholders {Id}, {TargetCollectionOwnerType} and
        /// {TargetCollectionPropertyName}. The node's default, however, comes from the shared
        /// collection template on the model root.
        /// </summary>
        [Category("Format")]
        [DefaultValue("The \"{Id}\" rule was not checked because the target is not an element of the \"{TargetCollectionOwnerType}.{TargetCollectionPropertyName}\" collection.")]
        [Description(@"Specifies the message displayed when the Validation Rule was not checked because a validated object is not an element of the target collection.")]
        [LocalizableAttribute(true)]
        
        public string MessageTemplateTargetDoesNotSatisfyCollectionCriteria {
            get {
                return base.GetValue<string>("MessageTemplateTargetDoesNotSatisfyCollectionCriteria");
            }
            set {
                base.SetValue<string>("MessageTemplateTargetDoesNotSatisfyCollectionCriteria", value);
            }
        }
        [Category("Format")]
        [DefaultValue("(For the \"{TargetCollectionOwnerType}.{TargetCollectionPropertyName}\" collection elements).")]
        [Description(@"Specifies the additional text that will be displayed in the Validation Error window when the Validation Rule applied to a collection property is broken.")]
        [LocalizableAttribute(true)]
        
        public string MessageTemplateCollectionValidationMessageSuffix {
            get {
                return base.GetValue<string>("MessageTemplateCollectionValidationMessageSuffix");
            }
            set {
                base.SetValue<string>("MessageTemplateCollectionValidationMessageSuffix", value);
            }
        }
        /// <summary>
        /// Name has no Category attribute, unlike most properties here. When unset, it takes the
        /// calculated value from GetNameDefaultValue.
        /// </summary>
        [Description(@"Specifies the name of the Validation Rule.")]
        [LocalizableAttribute(true)]
        
        public string Name {
            get {
                return base.GetValue<string>("Name");
            }
            set {
                base.SetValue<string>("Name", value);
            }
        }
        /// <summary>
        /// No default is registered for this value. Per its description, when it is set its text
        /// replaces the MessageTemplate values in the error message.
        /// </summary>
        [Category("Format")]
        [Description(@"Specifies custom informational text displayed in a validation error message for a broken Validation Rule instead of the default message templates specified in the MessageTemplate… properties.")]
        [LocalizableAttribute(true)]
        
        public string CustomMessageTemplate {
            get {
                return base.GetValue<string>("CustomMessageTemplate");
            }
            set {
                base.SetValue<string>("CustomMessageTemplate", value);
            }
        }
        /// <summary>
        /// RefreshProperties.All makes a property grid re-read every property after TargetType
        /// changes, so values calculated from this node are shown fresh.
        /// </summary>
        [Category("Data")]
        [Description(@"Specifies the type of the object for which the Validation Rule will be checked.")]
        [RefreshProperties(RefreshProperties.All)]
        [TypeConverter("DevExpress.Persistent.Validation.RuleBasePropertiesTargetTypeConverter, DevExpress.Persistent.Base.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a")]
        
        public System.Type TargetType {
            get {
                return base.GetValue<System.Type>("TargetType");
            }
            set {
                // The hook sees the old TargetType still on the node and the new one as its
                // argument. Storing must stay after it, both for that view and so that a throwing
                // hook leaves the old type in place.
                RuleBasePropertiesLogic.BeforeSet_TargetType(this, value);
                base.SetValue<System.Type>("TargetType", value);
            }
        }
        /// <summary>
        /// Error is both the registered default and the DefaultValue attribute, so the two agree.
        /// </summary>
        [Category("Behavior")]
        [DefaultValue(DevExpress.Persistent.Validation.ValidationResultType.Error)]
        
        public DevExpress.Persistent.Validation.ValidationResultType ResultType {
            get {
                return base.GetValue<DevExpress.Persistent.Validation.ValidationResultType>("ResultType");
            }
            set {
                base.SetValue<DevExpress.Persistent.Validation.ValidationResultType>("ResultType", value);
            }
        }
        /// <summary>
        /// Stored as a string. The DefaultValidationContextsConverter on the attribute is the same
        /// converter registered for this name.
        /// </summary>
        [Category("Behavior")]
        [Description(@"Specifies the Contexts for checking the current Validation Rule.")]
        [TypeConverter("DevExpress.Persistent.Validation.DefaultValidationContextsConverter, DevExpress.Persistent.Base.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a")]
        
        public string TargetContextIDs {
            get {
                return base.GetValue<string>("TargetContextIDs");
            }
            set {
                base.SetValue<string>("TargetContextIDs", value);
            }
        }
        /// <summary>
        /// Defaults to false, matching the DefaultValue attribute.
        /// </summary>
        [Category("Behavior")]
        [DefaultValue(false)]
        [Description(@"Specifies whether the Validation Rule is applied directly.")]
        
        public bool InvertResult {
            get {
                return base.GetValue<bool>("InvertResult");
            }
            set {
                base.SetValue<bool>("InvertResult", value);
            }
        }
        [Category("Behavior")]
        [DefaultValue(true)]
        [Description(@"Specifies whether the Validation Rule is checked for the properties that are set to null (Nothing in VB), an empty string (for string type properties) or a minimal date (for DateTime type properties).")]
        
        public bool SkipNullOrEmptyValues {
            get {
                return base.GetValue<bool>("SkipNullOrEmptyValues");
            }
            set {
                base.SetValue<bool>("SkipNullOrEmptyValues", value);
            }
        }
        /// <summary>
        /// Like the other calculated templates, the attribute text uses {Id}. The node's default is
        /// read from the shared IModelMessageTemplateRuleBase templates.
        /// </summary>
        [Category("Format")]
        [DefaultValue("The \"{Id}\" rule was not checked because one of the target properties is empty.")]
        [Description(@"Specifies the template for the message displayed when the Validation Rule was not checked because the target properties are not specified.")]
        [LocalizableAttribute(true)]
        
        public string MessageTemplateSkipNullOrEmptyValues {
            get {
                return base.GetValue<string>("MessageTemplateSkipNullOrEmptyValues");
            }
            set {
                base.SetValue<string>("MessageTemplateSkipNullOrEmptyValues", value);
            }
        }
        [Category("Format")]
        [DefaultValue("The \"{Id}\" rule was not checked because the target object does not satisfy rule's target criteria.")]
        [Description(@"Specifies the template for the message displayed when the Validation Rule was not checked because the criteria specified by the RuleBaseProperties.TargetCriteria property is not satisfied by the validated object.")]
        [LocalizableAttribute(true)]
        
        public string MessageTemplateTargetDoesNotSatisfyTargetCriteria {
            get {
                return base.GetValue<string>("MessageTemplateTargetDoesNotSatisfyTargetCriteria");
            }
            set {
                base.SetValue<string>("MessageTemplateTargetDoesNotSatisfyTargetCriteria", value);
            }
        }
        /// <summary>
        /// TargetCriteria shares the criteria editor with Criteria but is registered as
        /// non-localizable and has no default.
        /// </summary>
        [Category("Behavior")]
        [Description(@"Specifies the criteria that must be satisfied by the validated object to allow checking the Validation Rule.")]
        [Editor("DevExpress.ExpressApp.Win.Core.ModelEditor.CriteriaModelEditorControl, DevExpress.ExpressApp.Win.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a", "System.Drawing.Design.UITypeEditor, System.Drawing, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        
        public string TargetCriteria {
            get {
                return base.GetValue<string>("TargetCriteria");
            }
            set {
                base.SetValue<string>("TargetCriteria", value);
            }
        }
    }

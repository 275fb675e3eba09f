/*
 * Defines the root node of an application model, plus an empty Templates node, as classes that
 * keep their data in a generic node base instead of in fields. A node is built through its static
 * Create factory. InitializeNodeInfo works on the node's metadata: it registers the string-keyed
 * values, their defaults and the typed child nodes. The properties then read and write values by
 * those same string keys, and each child accessor fetches a child by its registered name and casts
 * it to an interface. Every key used in a property must therefore match a name registered in
 * InitializeNodeInfo.
 */
using System;
using System.ComponentModel;
using DevExpress.ExpressApp.Editors;
using DevExpress.ExpressApp.Model;
using DevExpress.ExpressApp.Model.Core;
using DevExpress.ExpressApp.Validation;
using DevExpress.ExpressApp.Win.SystemModule;
using DevExpress.ExpressApp.SystemModule;

    /// <summary>
    /// Implementing the extra module interfaces alongside IModelApplication lets this one root node
    /// answer for each of them. Each of those interfaces is paired with a child registered against
    /// it in InitializeNodeInfo.
    /// </summary>
    public class ModelApplication : DevExpress.ExpressApp.Model.Core.ModelApplicationBase,
                                            DevExpress.ExpressApp.Model.IModelApplication, 
                                            DevExpress.ExpressApp.Model.IModelNode, 
                                            IModelApplicationModelEditor, 
                                            IModelApplicationValidation, 
                                            IModelApplicationCreatableItems, 
                                            IModelApplicationNavigationItems {
        /// <summary>
        /// The factory only forwards the metadata and identifier to the constructor, so it adds no
        /// setup of its own.
        /// </summary>
        public static ModelNode Create(ModelNodeInfo nodeInfo, string nodeId){
						return new ModelApplication(nodeInfo, nodeId);
    }
        public static void InitializeNodeInfo(ModelNodeInfo nodeInfo){
            // Each call registers a string value by name with its required and localizable flags,
            // shown in the inline comments. The name is the key the matching property passes to
            // GetValue and SetValue, so renaming only one side breaks the link.
            nodeInfo.AddValueInfo("Title", typeof(string), true/*Required*/, false/*Localizable*/, "", "");
            nodeInfo.AddValueInfo("Company", typeof(string), true/*Required*/, false/*Localizable*/, "", "");
            nodeInfo.AddValueInfo("Copyright", typeof(string), true/*Required*/, false/*Localizable*/, "", "");
            nodeInfo.AddValueInfo("Logo", typeof(string), false/*Required*/, false/*Localizable*/, "", "");
            nodeInfo.AddValueInfo("Description", typeof(string), true/*Required*/, false/*Localizable*/, "", "");
            nodeInfo.AddValueInfo("VersionFormat", typeof(string), true/*Required*/, false/*Localizable*/, "", "");
            nodeInfo.AddValueInfo("PreferredLanguage", typeof(string), false/*Required*/, false/*Localizable*/, "", "");
						// These registered defaults repeat the DefaultValue attributes on
						// PreferredLanguage, ProtectedContentText and AboutInfoString, and both
						// must carry the same text; for example, ProtectedContentText defaults to
						// "*******" in both places.
						nodeInfo.AddDefaultValue("PreferredLanguage", "(User language)");
            nodeInfo.AddValueInfo("ProtectedContentText", typeof(string), false/*Required*/, false/*Localizable*/, "", "");
						nodeInfo.AddDefaultValue("ProtectedContentText", "*******");
            nodeInfo.AddValueInfo("AboutInfoString", typeof(string), true/*Required*/, false/*Localizable*/, "", "");
						nodeInfo.AddDefaultValue("AboutInfoString", "{0:ProductName}<br>{0:Version}<br>{0:Copyright}<br>{0:Description}");

            // Each child is registered with its name, the concrete node class to create and the
            // interface that declares it. The first nine children hang off IModelApplication.
            nodeInfo.AddChildInfo("Options", typeof(ModelOptions), typeof(IModelApplication), true);
            nodeInfo.AddChildInfo("Localization", typeof(ModelLocalization), typeof(IModelApplication), true);
            nodeInfo.AddChildInfo("BOModel", typeof(ModelBOModel), typeof(IModelApplication), true);
            nodeInfo.AddChildInfo("SchemaModules", typeof(ModelSchemaModules), typeof(IModelApplication), true);
            nodeInfo.AddChildInfo("ImageSources", typeof(ModelImageSources), typeof(IModelApplication), true);
            nodeInfo.AddChildInfo("Templates", typeof(ModelTemplates), typeof(IModelApplication), true);
            nodeInfo.AddChildInfo("ActionDesign", typeof(ModelActionDesign), typeof(IModelApplication), true);
            nodeInfo.AddChildInfo("Views", typeof(ModelViews), typeof(IModelApplication), true);
            nodeInfo.AddChildInfo("ViewItems", typeof(ModelRegisteredViewItems), typeof(IModelApplication), true);
            // From here on, each child is declared by one of the extra interfaces in the class
            // header rather than by IModelApplication.
            nodeInfo.AddChildInfo("ModelEditorSettings", typeof(ModelModelEditorSettings), typeof(IModelApplicationModelEditor), true);
            nodeInfo.AddChildInfo("Validation", typeof(ModelValidation), typeof(IModelApplicationValidation), true);
            nodeInfo.AddChildInfo("CreatableItems", typeof(ModelCreatableItems), typeof(IModelApplicationCreatableItems), true);
            nodeInfo.AddChildInfo("NavigationItems", typeof(ModelRootNavigationItems), typeof(IModelApplicationNavigationItems), true);
        }
        /// <summary>
        /// The constructor passes straight to the base, which holds the metadata and identifier
        /// that GetValue, SetValue and the indexer work against.
        /// </summary>
        public ModelApplication(ModelNodeInfo nodeInfo, string nodeId) : base(nodeInfo, nodeId){ }
        [Description("Specifies the application’s title."),
  Localizable(true)]
        public string Title {
            // The getter reads the value stored under "Title", and the literal must match the name
            // registered in InitializeNodeInfo; the same pattern repeats in every value property
            // below.
            get { return GetValue<string>("Title"); }
            set { SetValue<string>("Title", value); }
        }
        [Description("Specifies the company that built the application."),
  Localizable(true)]
        public string Company {
            get { return GetValue<string>("Company"); }
            set { SetValue<string>("Company", value); }
        }
        [Description("Specifies information about the company’s copyright."),
  Localizable(true)]
        public string Copyright {
            get { return GetValue<string>("Copyright"); }
            set { SetValue<string>("Copyright", value); }
        }
        [Description("Specifies the application logo image."),
  Editor("DevExpress.ExpressApp.Win.Core.ModelEditor.ImageGalleryModelEditorControl, DevExpress.ExpressApp.Win.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a", "System.Drawing.Design.UITypeEditor, System.Drawing, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        public string Logo {
            get { return GetValue<string>("Logo"); }
            set { SetValue<string>("Logo", value); }
        }
        [Description("Specifies information about the application."),
  Localizable(true)]
        public string Description {
            get { return GetValue<string>("Description"); }
            set { SetValue<string>("Description", value); }
        }
        [Description("Specifies the format which defines how the application’s version is displayed in the About Information block."),
  Localizable(true)]
        public string VersionFormat {
            get { return GetValue<string>("VersionFormat"); }
            set { SetValue<string>("VersionFormat", value); }
        }
        [Description("Specifies the language that will be used in the application."),
  DefaultValue("(User language)")]
        public string PreferredLanguage {
            get { return GetValue<string>("PreferredLanguage"); }
            set { SetValue<string>("PreferredLanguage", value); }
        }
        [Description("Specifies text that is displayed instead of the data protected by the Security System."),
  DefaultValue("*******")]
        public string ProtectedContentText {
            get { return GetValue<string>("ProtectedContentText"); }
            set { SetValue<string>("ProtectedContentText", value); }
        }
        /// <summary>
        /// The text assigned here is used as a format string, so a custom value should keep the
        /// {0:...} placeholder syntax shown in the default.
        /// </summary>
        [Description("Specifies summary information on the current application that is intended to be shown in the “About” informational block."),
  Localizable(true),
  DefaultValue("{0:ProductName}<br>{0:Version}<br>{0:Copyright}<br>{0:Description}")]
        public string AboutInfoString {
            get { return GetValue<string>("AboutInfoString"); }
            set { SetValue<string>("AboutInfoString", value); }
        }
        [Description("Provides access to the Options child node.")]
        public IModelOptions Options => ((IModelOptions)(this["Options"]));
        [Description("Provides access to the Localization child node.")]
        public IModelLocalization Localization => ((IModelLocalization)(this["Localization"]));
        [Description("Provides access to the BOModel child node.")]
        public IModelBOModel BOModel => ((IModelBOModel)(this["BOModel"]));
        public IModelSchemaModules SchemaModules => ((IModelSchemaModules)(this["SchemaModules"]));
        [Description("Provides access to the ImageSources child node.")]
        public IModelImageSources ImageSources => ((IModelImageSources)(this["ImageSources"]));
        public IModelTemplates Templates => ((IModelTemplates)(this["Templates"]));
        [Description("Provides access to the ActionDesign child node.")]
        public IModelActionDesign ActionDesign => ((IModelActionDesign)(this["ActionDesign"]));
        [Description("Provides access to the Views child node.")]
        public IModelViews Views => ((IModelViews)(this["Views"]));
        [Description("Provides access to the ViewItems child node.")]
        public IModelRegisteredViewItems ViewItems => ((IModelRegisteredViewItems)(this["ViewItems"]));
        /// <summary>
        /// No Description attribute is attached here, unlike most accessors, so this member carries
        /// no descriptive text in its attributes.
        /// </summary>
        public IModelModelEditorSettings ModelEditorSettings => ((IModelModelEditorSettings)(this["ModelEditorSettings"]));
        [Description("Provides access to the Validation node.")]
        public IModelValidation Validation => ((IModelValidation)(this["Validation"]));
        [Description("Provides access to the CreatableItems node.")]
        public IModelCreatableItems CreatableItems => ((IModelCreatableItems)(this["CreatableItems"]));
        /// <summary>
        /// This accessor returns the root navigation node, which is registered against
        /// IModelApplicationNavigationItems rather than IModelApplication.
        /// </summary>
        [Description("Provides access to the NavigationItems node.")]
        public IModelRootNavigationItems NavigationItems => ((IModelRootNavigationItems)(this["NavigationItems"]));
    }
    /// <summary>
    /// The Templates child of the application node.
    /// </summary>
    public class ModelTemplates : ModelNode, IModelTemplates {
        /// <summary>
        /// The factory follows the same pattern as ModelApplication.Create and only forwards its
        /// arguments to the constructor.
        /// </summary>
        public static ModelNode Create(ModelNodeInfo nodeInfo, string nodeId){
            return new ModelTemplates(nodeInfo, nodeId);
        }
        /// <summary>
        /// The empty body means the Templates node declares no values and no children of its own,
        /// unlike the root node's InitializeNodeInfo.
        /// </summary>
        public static void InitializeNodeInfo(ModelNodeInfo nodeInfo){
        }
        /// <summary>
        /// The constructor derives from ModelNode directly, not from ModelApplicationBase, so all
        /// of its behaviour comes from the generic node base.
        /// </summary>
        public ModelTemplates(ModelNodeInfo nodeInfo, string nodeId) : base(nodeInfo, nodeId) { }
    }

/*
 * Drives purchasing, inventory and production features through the program's own controllers and
 * actions, logging on for each test through Portal.LogOn. Tests build records in an object space,
 * open them in windows with Portal.Show, execute actions by id, and then reload the records into a
 * fresh object space to check what was stored. RecordingShell replaces the application's view
 * strategy, so messages, views and report previews are collected into lists rather than drawn, and
 * printed reports can be read as text. Portal also gives records unique codes and names, so
 * repeated runs against the shared server data do not collide.
 */
using System.Text.RegularExpressions;
using cydevex.Module.BusinessObjects.CRM;
using cydevex.Module.BusinessObjects.Inventory;
using cydevex.Module.BusinessObjects.PM;
using cydevex.Module.BusinessObjects.Production;
using cydevex.Module.BusinessObjects.Purchasing;
using cydevex.Module.Code.CRM;
using cydevex.Module.Code.Inventory;
using cydevex.Module.Code.Purchasing;
using DevExpress.ExpressApp;
using DevExpress.ExpressApp.Actions;
using DevExpress.ExpressApp.Security;
using DevExpress.ExpressApp.Win;
using DevExpress.Persistent.Validation;
using DevExpress.XtraReports.UI;

namespace cydevex.Win.Tests;

/// <summary>Requisitions, supplier evaluations, goods receipts and BOM requirements through the program's controllers.</summary>
[Collection(nameof(ServerFixture))]
public class PurchasingTests
{
    public PurchasingTests(ServerFixture server) { }

    [Fact]
    public void Submit_approves_a_requisition_up_to_the_department_heads_limit_and_numbers_it_the_item_brings_its_last_supplier()
    {
        var (app, _) = Portal.LogOn();
        var space = app.CreateObjectSpace(typeof(PurchaseRequisition));
        // The department head's limit of 1000 is inclusive: 4 × 250 = 1000 is approved, while 1 ×
        // 1000.01 exceeds it and only reaches Submitted.
        Purchasing_Settings.GetInstance(space).ApprovalDepartmentHead = 1000m;
        var item = Portal.NewItem(space, "Kabel");
        var supplier = Portal.NewSupplier(space, ProcurementCategory.Material);
        // A committed purchase order for the item must exist before the requisitions are created;
        // it is what lets the requisition line come back with this supplier.
        var order = space.CreateObject<PurchaseOrder>();
        order.OrderNumber = Portal.Unique("NAR");
        order.Supplier = supplier;
        var orderLine = space.CreateObject<PurchaseOrderItem>();
        orderLine.Item = item;
        orderLine.OrderedQuantity = 1;
        orderLine.UnitPrice = 9;
        order.Items.Add(orderLine);
        space.CommitChanges();
        var under = NewRequisition(space, item, 4, 250m);
        var over = NewRequisition(space, item, 1, 1000.01m);
        space.CommitChanges();

        Assert.Same(supplier, under.Items[0].Supplier);
        foreach (var requisition in new[] { under, over })
        {
            // Each requisition gets its own window; Submit is enabled beforehand and disabled
            // afterwards, whether the requisition ends up approved or merely submitted.
            var submit = Portal.Show(app, app.CreateDetailView(space, requisition)).Action<SimpleAction>("SubmitRequisitionAction");
            Assert.True(submit.Enabled.ResultValue);
            submit.DoExecute();
            Assert.False(submit.Enabled.ResultValue);
        }

        using var stored = app.CreateObjectSpace(typeof(PurchaseRequisition));
        var approved = stored.GetObject(under);
        var submitted = stored.GetObject(over);
        Assert.Equal((RequisitionStatus.Approved, 1000m), (approved.Status, approved.Total));
        Assert.Equal((RequisitionStatus.Submitted, 1000.01m), (submitted.Status, submitted.Total));
        // The number is ZAHT-, at least two digits, a slash and the current year; the loop submits
        // under before over, so over's number is exactly one higher.
        Assert.Matches($@"^ZAHT-\d{{2,}}/{DateTime.Today.Year}$", approved.DocumentNumber);
        Assert.Equal(Number(approved.DocumentNumber) + 1, Number(submitted.DocumentNumber));
    }

    /// <summary>
    /// Takes the digits between the dash and the slash; "ZAHT-07/" followed by the year yields 7.
    /// </summary>
    static int Number(string documentNumber) => int.Parse(Regex.Match(documentNumber, @"-(\d+)/").Groups[1].Value);

    /// <summary>
    /// Creates one requisition with one line but does not commit it; the caller commits, and the
    /// total it expects is quantity × price.
    /// </summary>
    static PurchaseRequisition NewRequisition(IObjectSpace space, InventoryItem item, decimal quantity, decimal price)
    {
        var requisition = space.CreateObject<PurchaseRequisition>();
        var line = space.CreateObject<PurchaseRequisitionItem>();
        requisition.Items.Add(line);
        line.Item = item;
        line.Quantity = quantity;
        line.UnitPrice = price;
        return requisition;
    }

    [Fact]
    public void A_supplier_evaluation_signed_by_the_specialist_and_the_director_sets_the_suppliers_status_score_and_review_and_prints()
    {
        var (app, shell) = Portal.LogOn();
        var space = app.CreateObjectSpace(typeof(SupplierEvaluation));
        var supplier = Portal.NewSupplier(space, ProcurementCategory.Equipment);
        var evaluation = space.CreateObject<SupplierEvaluation>();
        evaluation.Supplier = supplier;
        // The chained assignment gives the four named scores 4; the fifth score is set to 4 on the
        // next line.
        evaluation.PaymentTermsScore = evaluation.PriceScore = evaluation.DeliveryReliabilityScore = evaluation.DeliveryQualityScore = 4;
        evaluation.CommunicationAndFlexibilityScore = 4;
        evaluation.PriceWeight = 0.30m;
        evaluation.CommunicationAndFlexibilityWeight = 0.05m;
        // Weighted scores are score × weight and are available before commit: 4 × 0.30 = 1.20 and
        // 4 × 0.05 = 0.20.
        Assert.Equal((1.20m, 0.20m), (evaluation.PriceWeightedScore, evaluation.CommunicationAndFlexibilityWeightedScore));
        space.CommitChanges();
        // With every score at 4 the total is 4.00, rated Excellent with GPA recommended, while the
        // supplier itself stays New until the evaluation is approved.
        Assert.Equal((4.00m, SupplierRatingScale.Excellent, ApprovedSupplierType.GPA, ApprovedSupplierType.New),
            (evaluation.TotalScore, evaluation.Rating, evaluation.RecommendedSupplierStatus, evaluation.CurrentSupplierStatus));

        var window = Portal.Show(app, app.CreateDetailView(space, evaluation));
        var period = window.Action<SingleChoiceAction>("SetEvaluationPeriodAction");
        // The action offers seven periods, and the first is the current quarter; for month 5, (5 +
        // 2) / 3 = 2 gives "Q2" plus the year.
        Assert.Equal(7, period.Items.Count);
        period.DoExecute(period.Items[0]);
        Assert.Equal($"Q{(DateTime.Today.Month + 2) / 3} {DateTime.Today.Year}", evaluation.EvaluationPeriod);

        var specialist = window.Action<SimpleAction>("ApproveSpecialistAction");
        // Specialist approval is disabled until the evaluation is submitted and that submission is
        // committed.
        Assert.False(specialist.Enabled.ResultValue);
        window.Action<SimpleAction>("SubmitEvaluationAction").DoExecute();
        space.CommitChanges();
        Assert.True(specialist.Enabled.ResultValue);
        specialist.DoExecute();
        var director = window.Action<SimpleAction>("ApproveDirectorAction");
        Assert.True(director.Enabled.ResultValue);
        director.DoExecute();

        using (var stored = app.CreateObjectSpace(typeof(SupplierEvaluation)))
        {
            var signed = stored.GetObject(evaluation);
            Assert.Equal(EvaluationStatus.Approved, signed.Status);
            // The director signature holds the logged-on user's first and last name, and the two
            // signatures carry distinct 64-character lowercase hex hashes.
            Assert.Equal("Ime15 Prezime15", signed.DirectorSignatureInfo);
            Assert.Matches("^[0-9a-f]{64}$", signed.SpecialistHash);
            Assert.Matches("^[0-9a-f]{64}$", signed.DirectorHash);
            Assert.NotEqual(signed.SpecialistHash, signed.DirectorHash);
            // Director approval copies the recommended status and total score onto the supplier
            // and sets its next review to one year from today.
            Assert.Equal((ApprovedSupplierType.GPA, 4.00m, (DateTime?)DateTime.Today.AddYears(1)),
                (signed.Supplier.SupplierStatus, signed.Supplier.LastScore, signed.Supplier.SupplierNextReview?.Date));
        }

        // The preview lands in RecordingShell.Reports, where exactly one report is expected; its
        // text must name the supplier and the director's hash, and the single "Dobavljač: " label
        // means it covers one evaluation.
        window.Action<SimpleAction>("PrintSupplierEvaluationReport").DoExecute();
        var text = Assert.Single(shell.Reports).ExportToText();
        Assert.Contains("Dobavljač: " + supplier.Name, text);
        Assert.Contains("Hash direktora: " + evaluation.DirectorHash, text);
        Assert.Single(Regex.Matches(text, "Dobavljač: "));
    }

    [Fact]
    public void Posting_a_goods_receipt_books_its_items_into_stock_and_updates_last_and_moving_average_prices()
    {
        var (app, _) = Portal.LogOn();
        var space = app.CreateObjectSpace(typeof(GoodsReceipt));
        var boxed = Portal.NewItem(space, "Vijak");
        // The boxed item counts 12 units per package, so receiving 2 books 24 units and receiving
        // 1 books 12.
        boxed.HasPackageConversion = true;
        boxed.DefaultItemsPerPackage = 12;
        var plain = Portal.NewItem(space, "Cijev");
        var warehouse = space.CreateObject<Warehouse>();
        warehouse.Code = Portal.Unique("SK");
        warehouse.Name = "Glavno skladište";
        var supplier = Portal.NewSupplier(space, ProcurementCategory.Material);
        space.CommitChanges();

        // Each call builds and posts its own receipt in a separate object space, so the two
        // receipts are separate documents with their own transactions.
        var first = Receive(app, warehouse, supplier, (boxed, 2, 60m), (plain, 10, 3m));
        var second = Receive(app, warehouse, supplier, (boxed, 1, 84m));

        using var stored = app.CreateObjectSpace(typeof(InventoryTransaction));
        // Transactions are found by the "Primka: " reference plus the receipt number; ordering by
        // quantity puts plain (10) before boxed (24).
        var booked = stored.GetObjects<InventoryTransaction>().Where(t => t.DocumentReference == "Primka: " + first).OrderBy(t => t.Quantity).ToList();
        Assert.Equal(new[] { (plain.Oid, 10m), (boxed.Oid, 24m) }, booked.Select(t => (t.Item.Oid, t.SignedQuantity)));
        Assert.All(booked, t => Assert.Equal((TransactionType.GoodsReceipt, warehouse.Oid), (t.Type, t.Warehouse.Oid)));
        Assert.Equal(12m, stored.GetObjects<InventoryTransaction>().Single(t => t.DocumentReference == "Primka: " + second).Quantity);
        var boxedNow = stored.GetObject(boxed);
        // Unit prices are the package price over 12, so 60 / 12 = 5 and then 84 / 12 = 7; the last
        // price is 7, and the expected average of 6 equals (5 + 7) / 2.
        Assert.Equal((7m, 6m), (boxedNow.LastPurchasePrice, boxedNow.AveragePurchasePrice));
        // The plain item has a single receipt at 3, so its last and average prices are both 3.
        Assert.Equal((3m, 3m), (stored.GetObject(plain).LastPurchasePrice, stored.GetObject(plain).AveragePurchasePrice));
    }

    /// <summary>A receipt made and posted in its detail view (status Posted, Save).</summary>
    static string Receive(WinApplication app, Warehouse warehouse, Company supplier, params (InventoryItem Item, decimal Quantity, decimal Price)[] lines)
    {
        // The warehouse, supplier and items come from the caller's object space, so each one is
        // re-fetched with GetObject into this receipt's space before it is linked.
        var space = app.CreateObjectSpace(typeof(GoodsReceipt));
        var receipt = space.CreateObject<GoodsReceipt>();
        receipt.ReceiptNumber = Portal.Unique("PR");
        receipt.TargetWarehouse = space.GetObject(warehouse);
        receipt.Supplier = space.GetObject(supplier);
        foreach (var (item, quantity, price) in lines)
        {
            var line = space.CreateObject<GoodsReceiptItem>();
            receipt.Items.Add(line);
            line.Item = space.GetObject(item);
            line.ReceivedQuantity = quantity;
            line.PurchasePrice = price;
        }
        // The status is set to Posted before the view's Save runs, and the stock booking is
        // expected as a result of that save.
        receipt.Status = DocumentStatus.Posted;
        Portal.Show(app, app.CreateDetailView(space, receipt)).Action<SimpleAction>("Save").DoExecute();
        return receipt.ReceiptNumber;
    }

    [Fact]
    public void Generating_requirements_from_the_bom_lists_the_first_level_components_times_the_planned_quantity()
    {
        var (app, _) = Portal.LogOn();
        var space = app.CreateObjectSpace(typeof(ProductionWorkOrder));
        var steel = Portal.NewItem(space, "Lim");
        var paint = Portal.NewItem(space, "Boja");
        var frame = Portal.NewItem(space, "Okvir");
        // The frame needs 2 steel; the cabinet needs 3 frames and 0.5 paint. For 4 cabinets the
        // requirements are 12 frames and 2 paint, and steel is absent because only first-level
        // components are listed.
        frame.Type = ItemType.SubAssembly;
        AddComponent(space, frame, steel, 2);
        var cabinet = Portal.NewItem(space, "Ormar");
        cabinet.Type = ItemType.FinishedGood;
        AddComponent(space, cabinet, frame, 3);
        AddComponent(space, cabinet, paint, 0.5m);
        var project = space.CreateObject<Project>();
        project.Name = Portal.Unique("Projekt");
        var order = space.CreateObject<ProductionWorkOrder>();
        order.OrderNumber = Portal.Unique("PRN");
        order.Project = project;
        order.TargetItem = cabinet;
        order.TargetQuantity = 4;
        space.CommitChanges();
        // After the commit, both items that have BOM components are expected to use BOM-cost
        // valuation.
        Assert.Equal((ValuationMethod.BOMCost, ValuationMethod.BOMCost), (frame.ValuationMethod, cabinet.ValuationMethod));

        var window = Portal.Show(app, app.CreateDetailView(space, order));
        var generate = window.Action<SimpleAction>("ProductionWorkOrder.GenerateRequirementsFromBom");
        // Running the action twice still leaves exactly two requirements, so a second run must not
        // add duplicates.
        generate.DoExecute();
        generate.DoExecute();
        window.Action<SimpleAction>("Save").DoExecute();

        using var stored = app.CreateObjectSpace(typeof(ProductionWorkOrder));
        var requirements = stored.GetObject(order).MaterialRequirements.OrderBy(r => r.RequiredQuantity).ToList();
        Assert.Equal(new[] { (paint.Oid, 2m), (frame.Oid, 12m) }, requirements.Select(r => (r.Item.Oid, r.RequiredQuantity)));
        // Each requirement takes its unit of measure from its item.
        Assert.All(requirements, r => Assert.Equal(r.Item.UnitOfMeasure.Oid, r.UnitOfMeasure.Oid));
    }

    [Fact]
    public void A_category_path_follows_a_renamed_root_and_a_parent_from_its_own_subtree_is_refused()
    {
        var (app, _) = Portal.LogOn();
        var space = app.CreateObjectSpace(typeof(InventoryItemCategory));
        var root = space.CreateObject<InventoryItemCategory>();
        root.Name = Portal.Unique("Elektro");
        var child = space.CreateObject<InventoryItemCategory>();
        child.Name = "Kabeli";
        child.ParentCategory = root;
        space.CommitChanges();
        // The root is renamed after the first commit, and the child's path must show the new name,
        // giving "Rasvjeta > Kabeli".
        root.Name = "Rasvjeta";
        space.CommitChanges();

        using var stored = app.CreateObjectSpace(typeof(InventoryItemCategory));
        Assert.Equal(("Rasvjeta", "Rasvjeta > Kabeli"), (stored.GetObject(root).DisplayName, stored.GetObject(child).DisplayName));
        // Making the child the root's parent would put the root under its own subtree, so the
        // commit on the original space must fail validation.
        root.ParentCategory = child;
        Assert.Throws<ValidationException>(() => space.CommitChanges());
    }

    static void AddComponent(IObjectSpace space, InventoryItem parent, InventoryItem component, decimal quantity)
    {
        var line = space.CreateObject<InventoryItemBomComponent>();
        line.ComponentItem = component;
        line.RequiredQuantity = quantity;
        parent.BomComponents.Add(line);
    }
}

/// <summary>The shell the tests give the application: it keeps what the program shows instead of drawing it.</summary>
sealed class RecordingShell : ShowViewStrategyBase
{
    public RecordingShell(XafApplication application) : base(application) { }

    /// <summary>
    /// Entries are added in the order the program shows them, and nothing is displayed.
    /// </summary>
    public List<MessageOptions> Messages { get; } = new();
    public List<View> Views { get; } = new();
    public List<XtraReport> Reports { get; } = new();

    public override void ShowMessage(MessageOptions options) => Messages.Add(options);
    /// <summary>
    /// Only the created view is kept; the source frame is ignored, and popup OK and cancel
    /// delegates are never invoked.
    /// </summary>
    public override void ShowView(ShowViewParameters parameters, Frame sourceFrame) => Views.Add(parameters.CreatedView);
    public override void ShowViewInPopupWindow(View view, Action okDelegate = null, Action cancelDelegate = null) => Views.Add(view);
    public override void ShowReportPreview(XtraReport report) => Reports.Add(report);
}

/// <summary>The program's application, logged on through the server; views in windows as the shell shows them; records with unique names.</summary>
static class Portal
{
    public const string Admin = "ime15.prezime15@firma.example";
    public const string Password = "DEFAULT_PASSWORD_PLACEHOLDER";

    /// <summary>
    /// The recording shell is installed after Setup and before Logon, so anything shown from logon
    /// onward is captured; every user shares the one password.
    /// </summary>
    public static (WinApplication App, RecordingShell Shell) LogOn(string user = Admin)
    {
        var app = ApplicationBuilder.BuildApplication();
        app.Setup();
        var shell = new RecordingShell(app);
        app.ShowViewStrategy = shell;
        app.Logon(new AuthenticationStandardLogonParameters { UserName = user, Password = Password });
        return (app, shell);
    }

    /// <summary>A window with the view, its controllers active as in the program.</summary>
    public static Window Show(XafApplication app, View view, bool isMain = false)
    {
        // Main windows use the application-window context and others the view context; SetView
        // activates the view's controllers, so their actions can be found.
        var window = app.CreateWindow(isMain ? TemplateContext.ApplicationWindow : TemplateContext.View, null, isMain);
        window.SetView(view);
        return window;
    }

    /// <summary>
    /// Single throws when the frame has no action of that type and id, or more than one.
    /// </summary>
    public static T Action<T>(this Frame frame, string id) where T : ActionBase => frame.Actions.OfType<T>().Single(a => a.Id == id);

    /// <summary>
    /// Appends the first 8 hex digits of a new GUID, so "NAR" becomes "NAR-" followed by eight hex
    /// characters.
    /// </summary>
    public static string Unique(string prefix) => prefix + "-" + Guid.NewGuid().ToString("N").Substring(0, 8);

    /// <summary>
    /// Each item gets its own new unit of measure; nothing is committed here.
    /// </summary>
    public static InventoryItem NewItem(IObjectSpace space, string name)
    {
        var unit = space.CreateObject<UnitOfMeasure>();
        unit.Code = Unique("kom");
        unit.Name = "komad";
        var item = space.CreateObject<InventoryItem>();
        item.Code = Unique("ART");
        item.Name = Unique(name);
        item.UnitOfMeasure = unit;
        return item;
    }

    /// <summary>
    /// Country and county take the first stored records, so at least one of each must already
    /// exist; the name and Oib are made unique like other records.
    /// </summary>
    public static Company NewSupplier(IObjectSpace space, ProcurementCategory category)
    {
        var company = space.CreateObject<Company>();
        company.Name = Unique("Dobavljač");
        company.PartnerOrigin = PartnerOrigin.Foreign;
        company.Oib = Unique("ATU");
        company.Address = "Hauptstraße 1";
        company.City = "Graz";
        company.Country = space.GetObjects<Country>().First();
        company.County = space.GetObjects<County>().First();
        company.Category = category;
        return company;
    }
}

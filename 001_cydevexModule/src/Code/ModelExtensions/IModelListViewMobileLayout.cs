/*
 * Adds mobile list-view settings to the XAF Application Model: a card style, column slots for
 * title, subtitle, badge, value, date and description, and an optional sort. The
 * DataSourceProperty("Columns") attribute on each slot makes the model editor offer only the list
 * view's own columns. By default the style is DefaultGrid and the sort direction is None.
 */
using System.ComponentModel;
using DevExpress.ExpressApp.Model;
using DevExpress.Persistent.Base;

namespace cydevex.Module.Code.ModelExtensions;

public enum MobileCardStyle
{
    DefaultGrid,
    StandardCard,
    CompactRow,
    MetricCard
}

public enum MobileSortDirection
{
    None,
    Ascending,
    Descending
}

public interface IModelListViewMobileLayout : IModelNode
{
    [Category("Mobile Layout")]
    [Description("Stil mobilnog prikaza za ovaj ListView.")]
    [DefaultValue(MobileCardStyle.DefaultGrid)]
    MobileCardStyle MobileStyle { get; set; }

    /// <summary>
    /// Each slot is nullable. Null means that no column is assigned to that part of the card.
    /// </summary>
    [Category("Mobile Slots")]
    [Description("Stupac koji služi kao glavni naslov kartice.")]
    [DataSourceProperty("Columns")]
    IModelColumn? TitleColumn { get; set; }

    [Category("Mobile Slots")]
    [Description("Stupac za sekundarni tekst (npr. Kupac, Djelatnik, Kategorija).")]
    [DataSourceProperty("Columns")]
    IModelColumn? SubtitleColumn { get; set; }

    [Category("Mobile Slots")]
    [Description("Stupac za statusnu značku (npr. Faza, Status zahtjeva).")]
    [DataSourceProperty("Columns")]
    IModelColumn? BadgeColumn { get; set; }

    [Category("Mobile Slots")]
    [Description("Stupac za istaknutu vrijednost (npr. Iznos, Kilometri, Broj dana).")]
    [DataSourceProperty("Columns")]
    IModelColumn? ValueColumn { get; set; }

    [Category("Mobile Slots")]
    [Description("Stupac za datum (npr. Datum primitka, Rok).")]
    [DataSourceProperty("Columns")]
    IModelColumn? DateColumn { get; set; }

    [Category("Mobile Slots")]
    [Description("Stupac za opcionalni detaljniji opis ili napomenu.")]
    [DataSourceProperty("Columns")]
    IModelColumn? DescriptionColumn { get; set; }

    [Category("Mobile Sorting")]
    [Description("Stupac po kojem se lista automatski sortira na mobitelu.")]
    [DataSourceProperty("Columns")]
    IModelColumn? SortColumn { get; set; }

    /// <summary>
    /// This is set apart from SortColumn and defaults to None even when a SortColumn is chosen, so
    /// both need setting for an explicit direction.
    /// </summary>
    [Category("Mobile Sorting")]
    [Description("Smjer sortiranja (Ascending ili Descending).")]
    [DefaultValue(MobileSortDirection.None)]
    MobileSortDirection SortDirection { get; set; }
}

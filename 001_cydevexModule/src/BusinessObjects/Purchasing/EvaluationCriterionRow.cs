/*
 * Presents one criterion of a SupplierEvaluation as an editable grid row that stores no score data
 * of its own. Each property matches CriterionId against five fixed strings to pick the owner's
 * member for that criterion, so reads and writes go straight to the owner. The Score and Comment
 * setters write to the owner and then raise PropertyChanged so bound views refresh the affected
 * cells. Any other CriterionId makes getters return 0, false or an empty string, and makes setters
 * change nothing.
 */
using System;
using System.ComponentModel;
using System.Runtime.CompilerServices;
using DevExpress.ExpressApp.Model;
using DevExpress.Persistent.Base;
using DevExpress.ExpressApp.DC;
using DevExpress.ExpressApp.Data;

namespace cydevex.Module.BusinessObjects.Purchasing
{
 [DomainComponent, XafDisplayName("Detalji ocjene")]
 public class EvaluationCriterionRow : INotifyPropertyChanged
 {
 /// <summary>
 /// Source and target of every value; getters for a known CriterionId dereference it, so it must
 /// not be null.
 /// </summary>
 private readonly SupplierEvaluation _owner;

 public EvaluationCriterionRow(SupplierEvaluation owner, int order, string criterionId, string name)
 {
 _owner = owner;
 // A new Guid per construction gives each row its own key, even when two rows share a CriterionId.
 Id = Guid.NewGuid();
 Order = order;
 // Compared case-sensitively with PaymentTerms, Price, DeliveryReliability, DeliveryQuality and
 // Communication in every switch below.
 CriterionId = criterionId;
 Name = name;
 }

 [Key, Browsable(false)]
 public Guid Id { get; set; }

 [Browsable(false)]
 public int Order { get; }

 [Browsable(false)]
 public string CriterionId { get; }

 [XafDisplayName("Kriterij"), ModelDefault("AllowEdit", "False"), ImmediatePostData]
 public string Name { get; }

 /// <summary>
 /// Read-only view of the owner's weight; P0 shows a weight of 0.25 as 25 %.
 /// </summary>
 [XafDisplayName("Težina"), ModelDefault("DisplayFormat", "{0:P0}"), ModelDefault("AllowEdit", "False"), ImmediatePostData]
 public decimal Weight => CriterionId switch
 {
 "PaymentTerms" => _owner.PaymentTermsWeight,
 "Price" => _owner.PriceWeight,
 "DeliveryReliability" => _owner.DeliveryReliabilityWeight,
 "DeliveryQuality" => _owner.DeliveryQualityWeight,
 "Communication" => _owner.CommunicationAndFlexibilityWeight,
 _ => 0
 };

 /// <summary>
 /// MinValue and MaxValue are model settings only; the setter passes any int to the owner
 /// unchanged.
 /// </summary>
 [XafDisplayName("Ocjena (1-5)"), ImmediatePostData, ModelDefault("MinValue", "1"), ModelDefault("MaxValue", "5")]
 public int Score
 {
 get => CriterionId switch
 {
 "PaymentTerms" => _owner.PaymentTermsScore,
 "Price" => _owner.PriceScore,
 "DeliveryReliability" => _owner.DeliveryReliabilityScore,
 "DeliveryQuality" => _owner.DeliveryQualityScore,
 "Communication" => _owner.CommunicationAndFlexibilityScore,
 _ => 0
 };
 set
 {
 // With an unknown CriterionId nothing is written, yet the notifications below still fire.
 switch (CriterionId)
 {
 case "PaymentTerms": _owner.PaymentTermsScore = value; break;
 case "Price": _owner.PriceScore = value; break;
 case "DeliveryReliability": _owner.DeliveryReliabilityScore = value; break;
 case "DeliveryQuality": _owner.DeliveryQualityScore = value; break;
 case "Communication": _owner.CommunicationAndFlexibilityScore = value; break;
 }
 // WeightedScore and Result read owner members for this criterion that can depend on the score;
 // notifying them keeps those cells from showing stale values. Weight and MinimumScore are not
 // notified.
 OnPropertyChanged(nameof(Score));
 OnPropertyChanged(nameof(WeightedScore));
 OnPropertyChanged(nameof(Result));
 }
 }

 [XafDisplayName("Ponder. ocjena"), ModelDefault("DisplayFormat", "{0:N2}"), ModelDefault("AllowEdit", "False"), ImmediatePostData]
 public decimal WeightedScore => CriterionId switch
 {
 "PaymentTerms" => _owner.PaymentTermsWeightedScore,
 "Price" => _owner.PriceWeightedScore,
 "DeliveryReliability" => _owner.DeliveryReliabilityWeightedScore,
 "DeliveryQuality" => _owner.DeliveryQualityWeightedScore,
 "Communication" => _owner.CommunicationAndFlexibilityWeightedScore,
 _ => 0
 };

 [XafDisplayName("Minimalna ocjena"), ModelDefault("DisplayFormat", "{0:N2}"), ModelDefault("AllowEdit", "False"), ImmediatePostData]
 public decimal MinimumScore => CriterionId switch
 {
 "PaymentTerms" => _owner.PaymentTermsMinimumScore,
 "Price" => _owner.PriceMinimumScore,
 "DeliveryReliability" => _owner.DeliveryReliabilityMinimumScore,
 "DeliveryQuality" => _owner.DeliveryQualityMinimumScore,
 "Communication" => _owner.CommunicationAndFlexibilityMinimumScore,
 _ => 0
 };

 /// <summary>
 /// Shown as ✔ when the owner reports true for this criterion and ✖ otherwise.
 /// </summary>
 [XafDisplayName("Rezultat"), ModelDefault("AllowEdit", "False"), CaptionsForBoolValues("✔", "✖"), ImmediatePostData]
 public bool Result => CriterionId switch
 {
 "PaymentTerms" => _owner.PaymentTermsResult,
 "Price" => _owner.PriceResult,
 "DeliveryReliability" => _owner.DeliveryReliabilityResult,
 "DeliveryQuality" => _owner.DeliveryQualityResult,
 "Communication" => _owner.CommunicationAndFlexibilityResult,
 _ => false
 };

 [XafDisplayName("Komentar"), ImmediatePostData]
 public string Comment
 {
 get => CriterionId switch
 {
 "PaymentTerms" => _owner.PaymentTermsComment,
 "Price" => _owner.PriceComment,
 "DeliveryReliability" => _owner.DeliveryReliabilityComment,
 "DeliveryQuality" => _owner.DeliveryQualityComment,
 "Communication" => _owner.CommunicationAndFlexibilityComment,
 _ => string.Empty
 };
 set
 {
 switch (CriterionId)
 {
 case "PaymentTerms": _owner.PaymentTermsComment = value; break;
 case "Price": _owner.PriceComment = value; break;
 case "DeliveryReliability": _owner.DeliveryReliabilityComment = value; break;
 case "DeliveryQuality": _owner.DeliveryQualityComment = value; break;
 case "Communication": _owner.CommunicationAndFlexibilityComment = value; break;
 }
 // Only Comment is notified, because no other value in this row reads the comment.
 OnPropertyChanged(nameof(Comment));
 }
 }

 public event PropertyChangedEventHandler PropertyChanged;
 /// <summary>
 /// Callers in this class pass names explicitly; the CallerMemberName default applies only when the
 /// name is omitted.
 /// </summary>
 protected void OnPropertyChanged([CallerMemberName] string propertyName = null)
 {
 PropertyChanged?.Invoke(this, new PropertyChangedEventArgs(propertyName));
 }
 }
}

/*
 * Locks the Name editor of a ShiftDefinition detail view while the shown object's
 * IsStandardFixedShift is true, and unlocks it when that is false. On activation and on each
 * change of the current object, the single Changed subscription moves to the new ShiftDefinition.
 * Each of those paths, and each change of IsStandardFixedShift, recomputes the lock through
 * UpdateNamePropertyState.
 */
using System;
using DevExpress.ExpressApp;
using DevExpress.ExpressApp.Editors;
using cydevex.Module.BusinessObjects.HR.Shifts;

namespace cydevex.Module.Controllers.HR.Shifts
{
    public class ShiftDefinitionLockController : ViewController<DetailView>
    {
        /// <summary>
        /// The object whose Changed event is hooked. It is kept so the handler can be detached from
        /// that same object on deactivation or when the current object is replaced.
        /// </summary>
        private ShiftDefinition subscribedShift;

        public ShiftDefinitionLockController()
        {
            TargetObjectType = typeof(ShiftDefinition);
        }

        protected override void OnActivated()
        {
            base.OnActivated();
            View.CurrentObjectChanged += View_CurrentObjectChanged;
            // Subscribes to the object current at activation; a later replacement object's
            // Changed is subscribed when the current object changes.
            subscribedShift = View.CurrentObject as ShiftDefinition;
            if (subscribedShift != null) subscribedShift.Changed += ShiftDefinition_Changed;
            UpdateNamePropertyState();
        }

        protected override void OnDeactivated()
        {
            View.CurrentObjectChanged -= View_CurrentObjectChanged;
            if (subscribedShift != null) subscribedShift.Changed -= ShiftDefinition_Changed;
            subscribedShift = null;
            base.OnDeactivated();
        }

        private void View_CurrentObjectChanged(object sender, EventArgs e)
        {
            // Detaches from the previous object first, so it stops calling back once it is no
            // longer the one shown.
            if (subscribedShift != null) subscribedShift.Changed -= ShiftDefinition_Changed;
            subscribedShift = View.CurrentObject as ShiftDefinition;
            if (subscribedShift != null) subscribedShift.Changed += ShiftDefinition_Changed;
            UpdateNamePropertyState();
        }

        private void ShiftDefinition_Changed(object sender, DevExpress.Xpo.ObjectChangeEventArgs e)
        {
            if (e.PropertyName == nameof(ShiftDefinition.IsStandardFixedShift))
            {
                UpdateNamePropertyState();
            }
        }

        private void UpdateNamePropertyState()
        {
            if (View.CurrentObject is ShiftDefinition shift)
            {
                if (View.FindItem("Name") is PropertyEditor nameEditor)
                {
                    // A named AllowEdit key lets this lock combine with other keys set elsewhere,
                    // because the editor is editable only while every key is true. If the view has
                    // no "Name" property editor, nothing is locked.
                    nameEditor.AllowEdit["IsStandardFixedShiftLock"] = !shift.IsStandardFixedShift;
                }
            }
        }
    }
}

/*
 * Adds three actions to the task detail view that queue a calendar invitation, or its
 * cancellation, through TaskCalendarQueueService. Send and save-and-send differ only in whether
 * pending edits are committed first or rejected. Cancel refuses to run while the object space
 * holds changes. Each path commits again after queueing so the queued work is saved, then shows a
 * success message for 4000 ms.
 */
using DevExpress.ExpressApp;
using DevExpress.ExpressApp.Actions;
using DevExpress.Persistent.Base;
using cydevex.Module.BusinessObjects.Tasks;
using cydevex.Module.Code.Helpers;

namespace cydevex.Module.Controllers.Tasks;

public class AppTaskCalendarController : ObjectViewController<DetailView, AppTask>
{
    public AppTaskCalendarController()
    {
        SimpleAction saveAndSend = new(this, "AppTaskSaveAndSendCalendar", "Save")
        {
            Caption = "Spremi i pošalji",
            ImageName = "Action_Save"
        };
        saveAndSend.Execute += (_, _) => Send(saveFirst: true);

        SimpleAction send = new(this, "AppTaskSendCalendar", "Save")
        {
            Caption = "Pošalji",
            ImageName = "Action_Send"
        };
        send.Execute += (_, _) => Send(saveFirst: false);

        SimpleAction cancel = new(this, "AppTaskCancelCalendar", PredefinedCategory.View)
        {
            Caption = "Otkaži pozivnicu",
            ImageName = "Action_Cancel"
        };
        cancel.Execute += (_, _) => Cancel();
    }

    private void Send(bool saveFirst)
    {
        // Committing first gives a new task a saved state before it is queued; the plain send path
        // instead rejects new or modified tasks with a message.
        if (saveFirst)
        {
            ObjectSpace.CommitChanges();
        }
        else if (ObjectSpace.IsNewObject(ViewCurrentObject) || ObjectSpace.IsModified)
        {
            throw new UserFriendlyException("Postoje nespremljene izmjene. Koristite 'Spremi i pošalji'.");
        }

        TaskCalendarQueueService.Queue(ObjectSpace, ViewCurrentObject, false);

        ObjectSpace.CommitChanges();

        Application.ShowViewStrategy.ShowMessage(
            "Kalendarska pozivnica stavljena je u red čekanja.",
            InformationType.Success, 4000);
    }

    private void Cancel()
    {
        if (ObjectSpace.IsModified)
        {
            throw new UserFriendlyException("Najprije spremite promjene na zadatku.");
        }

        // The third argument is true here and false in Send, which is the only difference between
        // the two queue calls.
        TaskCalendarQueueService.Queue(ObjectSpace, ViewCurrentObject, true);
        ObjectSpace.CommitChanges();

        Application.ShowViewStrategy.ShowMessage(
            "Otkazivanje je stavljeno u red čekanja.",
            InformationType.Success, 4000);
    }
}

using Welmero.CoreFoundation;

namespace Welmero.Components
{
    /// <summary>
    /// What the download window of the other version (quameVik's frmDownload) asks of the
    /// program beyond IApplication, done with what the program has.
    /// </summary>
    public static class IApplicationDownloadExtensions
    {
        /// <summary>
        /// Does the action: ShowApp shows the local software page; StartAll starts every unfinished
        /// download, PauseAll stops those waiting or running, StartOrPause stops them when any
        /// runs and else starts them; any other action shows the page named after it.
        /// </summary>
        public static void ApplyAction(this IApplication application, ActionFuncType action)
        {
            MultiThreadDownload download = MultiThreadDownload.Instance();
            switch (action)
            {
                case ActionFuncType.ShowApp:
                    application.ShowSubForm(FunctionKey.LocalSoft.ToString());
                    break;
                case ActionFuncType.StartAll:
                    StartAll(download);
                    break;
                case ActionFuncType.PauseAll:
                    PauseAll(download);
                    break;
                case ActionFuncType.StartOrPause:
                    if (!PauseAll(download))
                        StartAll(download);
                    break;
                default:
                    application.ShowSubForm(action.ToString());
                    break;
            }
        }

        private static void StartAll(MultiThreadDownload download)
        {
            foreach (MultiThreadDownloadItem item in download.GetItems(ResourceClass.All, ResourceType.All, TaskState.All))
            {
                bool waiting = false;
                TaskState state = item.ItemInfo.Status;
                if (state == TaskState.Completed || state == TaskState.SyncToiPod || download.IsWaitingOrDownloading(item, ref waiting))
                    continue;
                download.Start(item);
            }
        }

        /// <summary>Stops the downloads waiting or running; whether there was any.</summary>
        private static bool PauseAll(MultiThreadDownload download)
        {
            bool any = false;
            foreach (MultiThreadDownloadItem item in download.GetItems(ResourceClass.All, ResourceType.All, TaskState.All))
            {
                bool waiting = false;
                if (!download.IsWaitingOrDownloading(item, ref waiting))
                    continue;
                download.Stop(item);
                any = true;
            }
            return any;
        }
    }
}

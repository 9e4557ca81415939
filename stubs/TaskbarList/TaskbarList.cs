// Stand-in for the Windows shell's taskbar list (the COM class TaskbarList, interface ITaskbarList),
// which the busy-lamp-field window uses to take its button off the taskbar while it is attached to
// its host and to put it back when detached. Only the members vellaTra calls: the window of the
// handle gets or loses its taskbar button through the form's ShowInTaskbar.
using System;
using System.Windows.Forms;

namespace TaskbarList
{
    public interface ITaskbarList
    {
        void HrInit();
        void AddTab(int hwnd);
        void DeleteTab(int hwnd);
    }

    public class TaskbarListClass : ITaskbarList
    {
        public void HrInit()
        {
        }

        public void AddTab(int hwnd)
        {
            SetTab(hwnd, true);
        }

        public void DeleteTab(int hwnd)
        {
            SetTab(hwnd, false);
        }

        private static void SetTab(int hwnd, bool shown)
        {
            Form form = Control.FromHandle(new IntPtr(hwnd)) as Form;
            if (form != null && form.ShowInTaskbar != shown)
            {
                form.ShowInTaskbar = shown;
            }
        }
    }
}

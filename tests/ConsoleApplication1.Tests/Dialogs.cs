/*
 * Polls this thread's open forms every 100 ms, stores the private msgbox_text of a visible form
 * whose type is named MessageBoxForm, and closes it with OK so the program runs on without a
 * person.
 */
using System;
using System.Collections.Generic;
using System.Reflection;
using System.Windows.Forms;

namespace ConsoleApplication1.Tests
{
    // Answers the message boxes that the program shows on this thread, keeping their texts.
    internal sealed class Dialogs : IDisposable
    {
        public readonly List<string> Texts = new List<string>();
        private readonly Timer timer = new Timer { Interval = 100 };

        public Dialogs()
        {
            timer.Tick += delegate
            {
                foreach (Form form in Application.OpenForms)
                {
                    if (form.GetType().Name != "MessageBoxForm" || !form.Visible) continue;
                    Texts.Add((string)form.GetType().GetField("msgbox_text", BindingFlags.NonPublic | BindingFlags.Instance).GetValue(form));
                    form.DialogResult = DialogResult.OK;
                    // Only one box is answered per tick; any other waits for the next tick.
                    return;
                }
            };
            timer.Start();
        }

        public void Dispose()
        {
            timer.Dispose();
        }
    }
}

using System;
using System.Collections.Generic;
using System.Windows.Forms;

namespace WindowTools.Tests.Support
{
    /// <summary>
    /// Answers the modal dialogs that a job opens, in order, as a user would: a message box with
    /// the given button (a DialogResult), a file dialog by typing the given path and pressing
    /// Open or Save (a string), any other modal form by a Func&lt;Form, bool&gt; that acts on it and
    /// says whether it is done. The texts of the message boxes are kept in Messages.
    /// </summary>
    public class Dialogs : IDisposable
    {
        public List<string> Messages = new List<string>();
        private Queue<object> answers;
        private Timer timer = new Timer();

        public Dialogs(params object[] answers)
        {
            this.answers = new Queue<object>(answers);
            // Mono's file dialogs open on the Desktop folder and refuse to save while it is missing.
            System.IO.Directory.CreateDirectory(Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory));
            timer.Interval = 200;
            timer.Tick += delegate { Answer(); };
            timer.Start();
        }

        private void Answer()
        {
            List<Form> open = new List<Form>();
            foreach (Form form in Application.OpenForms)
                if (form.Visible && form.Modal) open.Add(form);
            Form box = open.Find(f => f.GetType().Name == "MessageBoxForm");
            if (box != null)
            {
                Messages.Add((string)box.GetType().GetField("msgbox_text", System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.NonPublic).GetValue(box));
                box.DialogResult = answers.Count > 0 && answers.Peek() is DialogResult ? (DialogResult)answers.Dequeue() : DialogResult.OK;
                return;
            }
            foreach (Form form in open)
            {
                ComboBox name = Find(form);
                if (name != null && form.AcceptButton != null && answers.Count > 0 && answers.Peek() is string)
                {
                    name.Text = (string)answers.Dequeue();
                    // Posted, so that this timer goes on answering the boxes the click may open.
                    form.BeginInvoke((Action)form.AcceptButton.PerformClick);
                    return;
                }
                if (answers.Count > 0 && answers.Peek() is Func<Form, bool> && ((Func<Form, bool>)answers.Peek())(form))
                {
                    answers.Dequeue();
                    return;
                }
            }
        }

        /// <summary>
        /// The file name box of a file dialog: its one plain editable combo box.
        /// </summary>
        private static ComboBox Find(Control parent)
        {
            foreach (Control c in parent.Controls)
            {
                if (c.GetType() == typeof(ComboBox) && ((ComboBox)c).DropDownStyle == ComboBoxStyle.DropDown) return (ComboBox)c;
                ComboBox inner = Find(c);
                if (inner != null) return inner;
            }
            return null;
        }

        public void Dispose()
        {
            timer.Stop();
            timer.Dispose();
        }
    }
}

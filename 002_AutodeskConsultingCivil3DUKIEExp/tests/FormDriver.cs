/*
 * Runs a command that shows a form modally and drives that form from Application.Idle, which fires
 * while the form's message loop waits. The first idle tick that finds a visible form of the wanted
 * type unhooks itself and hooks AnswerMessageBoxes for boxes the drive raises. It then runs the
 * drive and closes the form, which lets the command return; a failure inside the drive is kept and
 * rethrown after that.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;

namespace Autodesk.Consulting.Civil3D.UKIE_ExportForConstruction.Tests
{
    /// <summary>
    /// Runs a command that shows a form, and drives the form once it is shown, as a person would
    /// through its controls. Message boxes shown meanwhile are recorded and answered.
    /// </summary>
    internal class FormDriver
    {
        public readonly List<string> Messages = new List<string>();
        public DialogResult Answer = DialogResult.Yes;

        public void Run<TForm>(Action command, Action<TForm> drive) where TForm : Form
        {
            Exception failure = null;
            EventHandler idle = null;
            idle = (s, e) =>
            {
                AnswerMessageBoxes();
                var form = Application.OpenForms.OfType<TForm>().FirstOrDefault(f => f.Visible);
                if (form == null) return;
                Application.Idle -= idle;
                Application.Idle += AnswerMessageBoxes;
                try { drive(form); }
                catch (Exception ex) { failure = ex; }
                finally
                {
                    Application.Idle -= AnswerMessageBoxes;
                    // The drive may already have closed the form.
                    if (!form.IsDisposed && form.Visible) form.Close();
                }
            };
            Application.Idle += idle;
            try { command(); }
            finally { Application.Idle -= idle; }
            if (failure != null) throw new Exception("Driving the form failed", failure);
        }

        private void AnswerMessageBoxes(object sender = null, EventArgs e = null)
        {
            // Finds boxes by the runtime's internal form type name and text field name, and closes
            // each one by setting its DialogResult to Answer.
            foreach (var box in Application.OpenForms.Cast<Form>().Where(f => f.GetType().Name == "MessageBoxForm" && f.Visible).ToList())
            {
                Messages.Add((string)box.GetType().GetField("msgbox_text", System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Instance).GetValue(box));
                box.DialogResult = Answer;
            }
        }

        public static T Control<T>(Form form, string name) where T : Control => (T)form.Controls.Find(name, true).Single();
    }
}

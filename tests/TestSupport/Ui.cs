using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;

namespace TestSupport
{
    /// <summary>
    /// Drives forms as a user does, on the test's own thread: a timer on that thread finds each
    /// modal window that a step opens. Message boxes are read and closed; other windows are handed
    /// to the answers in turn.
    /// </summary>
    public static class Ui
    {
        const BindingFlags Any = BindingFlags.Instance | BindingFlags.Public | BindingFlags.NonPublic;

        /// <summary>Runs the step, answering the windows that it opens; gives the message boxes' texts.</summary>
        public static List<string> Run(Action step, params Action<Form>[] answers)
        {
            var seen = new HashSet<Form>(Application.OpenForms.Cast<Form>());
            var messages = new List<string>();
            var opened = new List<Form>();
            int next = 0;
            using (var timer = new Timer { Interval = 50 })
            {
                timer.Tick += (s, e) =>
                {
                    foreach (Form f in Application.OpenForms.Cast<Form>().Where(f => f.Visible && f.Modal && seen.Add(f)).ToList())
                    {
                        opened.Add(f);
                        string text = MessageText(f);
                        if (text != null) { messages.Add(text); f.BeginInvoke((Action)f.Close); }
                        else if (next < answers.Length) { Action<Form> answer = answers[next++]; f.BeginInvoke((Action)(() => answer(f))); }
                        else throw new InvalidOperationException("No answer for the window " + f.Text);
                    }
                };
                timer.Start();
                step();
            }
            // Windows shown with ShowDialog stay undisposed; Mono's finalizer of such a form can
            // touch forms that are gone by then, so they are disposed here.
            foreach (Form f in opened) f.Dispose();
            return messages;
        }

        /// <summary>The text of a message box, or null for another window.</summary>
        public static string MessageText(Form form) => form.GetType().GetField("msgbox_text", Any)?.GetValue(form) as string;

        public static T Field<T>(object owner, string name)
        {
            for (Type t = owner.GetType(); t != null; t = t.BaseType)
            {
                FieldInfo field = t.GetField(name, Any | BindingFlags.DeclaredOnly);
                if (field != null) return (T)field.GetValue(owner);
            }
            throw new MissingFieldException(owner.GetType().Name, name);
        }

        public static void Click(object owner, string button) => Field<Button>(owner, button).PerformClick();

        /// <summary>Clicks the window's button that shows this text.</summary>
        public static void Press(Control window, string text) => All(window).OfType<Button>().First(b => b.Text == text).PerformClick();

        /// <summary>Answers a Save As window with this file name.</summary>
        public static void SaveAs(Form window, string file)
        {
            All(window).OfType<ComboBox>().First(c => c.DropDownStyle == ComboBoxStyle.DropDown).Text = file;
            Press(window, "Save");
        }

        /// <summary>Draws a stroke on the signing window's ink pad, then presses its accepting button.</summary>
        public static void Sign(Form window, string accept = "OK")
        {
            Control pad = All(window).First(c => c.GetType().Name == "InkPad");
            Mouse(pad, "OnMouseDown", 20, 20);
            for (int x = 30; x <= 200; x += 10) Mouse(pad, "OnMouseMove", x, 20 + x % 30);
            Mouse(pad, "OnMouseUp", 200, 40);
            Press(window, accept);
        }

        static void Mouse(Control c, string handler, int x, int y) =>
            typeof(Control).GetMethod(handler, Any).Invoke(c, new object[] { new MouseEventArgs(MouseButtons.Left, 1, x, y, 0) });

        static IEnumerable<Control> All(Control parent) => parent.Controls.Cast<Control>().SelectMany(c => new[] { c }.Concat(All(c)));

        /// <summary>Shows the form, so that its Load runs, and pumps its messages.</summary>
        public static T Show<T>(T form) where T : Form
        {
            form.Show();
            Application.DoEvents();
            return form;
        }
    }
}

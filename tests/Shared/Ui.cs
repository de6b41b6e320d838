// Test helper: drives the programs' windows as a user would. Modal dialogs (the programs' own,
// message boxes and file dialogs) are answered in the order they open, while the action that
// opened them waits.
using System;
using System.Collections.Generic;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using Xunit;

// Windows Forms serves one window at a time here: the test classes run one after another.
[assembly: CollectionBehavior(DisableTestParallelization = true)]

namespace BarcodingSmp.Tests
{
    public static class Ui
    {
        private const BindingFlags Any = BindingFlags.Public | BindingFlags.NonPublic | BindingFlags.Instance;

        /// <summary>Runs the action, handing each modal dialog it opens to the next answer; returns the message boxes' texts.</summary>
        public static List<string> Run(Action action, params Action<Form>[] answers)
        {
            var seen = new HashSet<Form>();
            var messages = new List<string>();
            int next = 0;
            Exception failure = null;
            var timer = new Timer { Interval = 30 };
            DateTime deadline = DateTime.Now.AddSeconds(30);
            timer.Tick += delegate
            {
                if (DateTime.Now > deadline)
                {
                    // A dialog that nothing answers would hang the run: close it and fail.
                    failure = failure ?? new TimeoutException("A dialog was left open");
                    foreach (Form f in Application.OpenForms.Cast<Form>().Where(x => x.Modal).ToArray())
                        f.Close();
                }
                foreach (Form f in Application.OpenForms.Cast<Form>().ToArray())
                {
                    if (!f.Modal || !f.Visible || !seen.Add(f))
                        continue;
                    string text = Field<string>(f, "msgbox_text");
                    if (text != null)
                        messages.Add(text);
                    Action<Form> answer = next < answers.Length ? answers[next++] : null;
                    // Answered from the message loop, not in the tick, so that a dialog the
                    // answer opens is seen by the next tick.
                    f.BeginInvoke(new Action(() =>
                    {
                        try
                        {
                            if (answer == null)
                                throw new InvalidOperationException("Unexpected dialog: " + f.Text + " " + text);
                            answer(f);
                        }
                        catch (Exception e)
                        {
                            failure = failure ?? e;
                            f.Close();
                        }
                    }));
                }
            };
            timer.Start();
            try
            {
                action();
                Application.DoEvents();
            }
            finally
            {
                timer.Dispose();
            }
            if (failure != null)
                throw new Exception("Answering a dialog failed", failure);
            Assert.True(next == answers.Length, "Dialogs answered: " + next + " of " + answers.Length + "; messages: " + string.Join(" | ", messages));
            return messages;
        }

        /// <summary>Lets the windows work for a while, as a user's pause does.</summary>
        public static void Wait(int milliseconds)
        {
            for (DateTime end = DateTime.Now.AddMilliseconds(milliseconds); DateTime.Now < end; )
            {
                Application.DoEvents();
                System.Threading.Thread.Sleep(20);
            }
        }

        /// <summary>Presses the dialog's button with that text.</summary>
        public static Action<Form> Press(string button)
        {
            return f => Click(f, button);
        }

        /// <summary>Answers a file dialog: the file name, the file type by position (0 first), then its Open or Save button.</summary>
        public static Action<Form> File(string path, int type = -1)
        {
            return f =>
            {
                ComboBox[] combos = All(f).OfType<ComboBox>().Where(c => c.GetType() == typeof(ComboBox)).ToArray();
                if (type >= 0)
                    combos.First(c => c.DropDownStyle == ComboBoxStyle.DropDownList).SelectedIndex = type;
                combos.First(c => c.DropDownStyle != ComboBoxStyle.DropDownList).Text = path;
                Click(f, f.Text == "Open" ? "Open" : "Save");
            };
        }

        public static void Click(Form f, string text)
        {
            Button b = All(f).OfType<Button>().FirstOrDefault(x => x.Text.Replace("&", "") == text);
            Assert.True(b != null, "No button " + text + " on " + f.Text);
            b.PerformClick();
        }

        public static IEnumerable<Control> All(Control c)
        {
            foreach (Control k in c.Controls)
            {
                yield return k;
                foreach (Control d in All(k))
                    yield return d;
            }
        }

        public static T Field<T>(object o, string name)
        {
            for (Type t = o.GetType(); t != null; t = t.BaseType)
            {
                FieldInfo f = t.GetField(name, Any);
                if (f != null)
                    return (T)f.GetValue(o);
            }
            return default(T);
        }

        /// <summary>Sets the text of a form's control, found by its field name.</summary>
        public static void Type(Form f, string field, string text)
        {
            Field<Control>(f, field).Text = text;
        }

        /// <summary>Clicks a menu item of the form, found by its field name.</summary>
        public static void Menu(Form f, string field)
        {
            Field<MenuItem>(f, field).PerformClick();
        }

        /// <summary>Clicks a toolbar button of the form, found by its field name.</summary>
        public static void Toolbar(Form f, string toolbar, string button)
        {
            ToolBar bar = Field<ToolBar>(f, toolbar);
            typeof(ToolBar).GetMethod("OnButtonClick", Any).Invoke(bar, new object[] { new ToolBarButtonClickEventArgs(Field<ToolBarButton>(f, button)) });
        }

        /// <summary>Calls a method of an object, private ones too.</summary>
        public static object Call(object o, string method, params object[] args)
        {
            return o.GetType().GetMethod(method, Any).Invoke(o, args);
        }
    }
}

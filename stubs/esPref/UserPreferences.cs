// Stand-in for the suite's preferences component (esPref.UserPreferences), which is not in this
// repository: its one called member, Preferences, a modal dialog for the one preference that the
// suite reads, Language, kept under HKLM\Software\VeldaTix\Desktop\8.0.
using System.Drawing;
using System.Runtime.InteropServices;
using System.Windows.Forms;
using Microsoft.Win32;

namespace esPref
{
    [ProgId("esPref.UserPreferences")]
    public class UserPreferences
    {
        public const string Key = @"Software\VeldaTix\Desktop\8.0";

        public void Preferences()
        {
            using (var form = new Form { Text = "VeldaTix Preferences", FormBorderStyle = FormBorderStyle.FixedDialog, MaximizeBox = false, MinimizeBox = false, ClientSize = new Size(260, 90), StartPosition = FormStartPosition.CenterScreen })
            using (var language = new ComboBox { DropDownStyle = ComboBoxStyle.DropDownList, Location = new Point(90, 15), Width = 150 })
            {
                language.Items.AddRange(new object[] { "English", "German" });
                using (RegistryKey key = Registry.LocalMachine.OpenSubKey(Key))
                    language.SelectedItem = key?.GetValue("Language") as string ?? "English";
                if (language.SelectedIndex < 0) language.SelectedIndex = 0;
                var ok = new Button { Text = "OK", DialogResult = DialogResult.OK, Location = new Point(90, 55) };
                var cancel = new Button { Text = "Cancel", DialogResult = DialogResult.Cancel, Location = new Point(170, 55) };
                form.Controls.AddRange(new Control[] { new Label { Text = "Language:", Location = new Point(15, 18), AutoSize = true }, language, ok, cancel });
                form.AcceptButton = ok;
                form.CancelButton = cancel;
                if (form.ShowDialog() != DialogResult.OK) return;
                using (RegistryKey key = Registry.LocalMachine.CreateSubKey(Key))
                    key.SetValue("Language", (string)language.SelectedItem);
            }
        }
    }
}

// Stand-in for Microsoft.VisualBasic.Compatibility.VB6's DriveListBox, DirListBox and FileListBox,
// which can't be had here: only the members that 004's Form1 uses, listing this machine's drives,
// the folders of a path and the files of a path that match a pattern.
using System;
using System.IO;
using System.Linq;
using System.Windows.Forms;

namespace Microsoft.VisualBasic.Compatibility.VB6
{
    public class DriveListBox : ComboBox
    {
        public DriveListBox()
        {
            foreach (DriveInfo drive in DriveInfo.GetDrives()) Items.Add(drive.Name);
            if (Items.Count > 0) SelectedIndex = 0;
        }

        public string Drive
        {
            get { return (string)SelectedItem; }
        }
    }

    // The folders from the root down to Path, then Path's subfolders; a double click moves there.
    public class DirListBox : ListBox
    {
        string path;

        public event EventHandler Change;

        public DirListBox()
        {
            Path = Environment.CurrentDirectory;
        }

        public string Path
        {
            get { return path; }
            set
            {
                string full = System.IO.Path.GetFullPath(value);
                if (full == path) return;
                path = full;
                Items.Clear();
                for (DirectoryInfo dir = new DirectoryInfo(full); dir != null; dir = dir.Parent) Items.Insert(0, dir.FullName);
                int current = Items.Count - 1;
                foreach (string sub in Directory.GetDirectories(full).OrderBy(d => d)) Items.Add(sub);
                SelectedIndex = current;
                if (Change != null) Change(this, EventArgs.Empty);
            }
        }

        protected override void OnDoubleClick(EventArgs e)
        {
            base.OnDoubleClick(e);
            if (SelectedItem != null) Path = (string)SelectedItem;
        }
    }

    // The names of Path's files that match Pattern (patterns separated by ';'); read-only files
    // only when ReadOnly is set.
    public class FileListBox : ListBox
    {
        string path = Environment.CurrentDirectory;
        string pattern = "*.*";
        bool readOnly = true;

        public string Path { get { return path; } set { path = value; Refill(); } }
        public string Pattern { get { return pattern; } set { pattern = value; Refill(); } }
        public bool ReadOnly { get { return readOnly; } set { readOnly = value; Refill(); } }

        void Refill()
        {
            Items.Clear();
            if (!Directory.Exists(path)) return;
            var names = pattern.Split(';')
                .SelectMany(p => new DirectoryInfo(path).GetFiles(p.Trim()))
                .Where(f => readOnly || (f.Attributes & FileAttributes.ReadOnly) == 0)
                .Select(f => f.Name).Distinct().OrderBy(n => n);
            foreach (string name in names) Items.Add(name);
        }
    }
}

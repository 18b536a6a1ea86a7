/*
 * MessageBoxes answers the message boxes shown while an action runs. TempFolder creates a folder
 * with a random name under the temp path, fills it with the given entries, and deletes it with its
 * contents on Dispose.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Windows.Forms;

namespace CSharpTests
{
    /// <summary>Answers the message boxes an action shows and records their texts.</summary>
    internal static class MessageBoxes
    {
        public static List<string> Answer(DialogResult answer, Action action)
        {
            var texts = new List<string>();
            // The timer starts before the action and ticks on the UI thread while a shown box
            // waits, so each tick can answer the box that the action is blocked on.
            using (var timer = new Timer { Interval = 50 })
            {
                timer.Tick += (sender, e) =>
                {
                    // ToList copies the open forms first, because setting DialogResult closes a
                    // form and changes Application.OpenForms during the loop.
                    foreach (Form form in Application.OpenForms.Cast<Form>().ToList())
                    {
                        if (form.GetType().Name != "MessageBoxForm") continue;
                        // The form type and its msgbox_text field are looked up by name through
                        // reflection.
                        texts.Add((string)form.GetType().GetField("msgbox_text", System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.NonPublic).GetValue(form));
                        form.DialogResult = answer;
                    }
                };
                timer.Start();
                action();
            }
            return texts;
        }
    }

    /// <summary>A folder made for one test and removed after it.</summary>
    internal sealed class TempFolder : IDisposable
    {
        public TempFolder(params string[] entries)
        {
            Path = System.IO.Path.Combine(System.IO.Path.GetTempPath(), System.IO.Path.GetRandomFileName());
            Directory.CreateDirectory(Path);
            foreach (string entry in entries)
            {
                string full = System.IO.Path.Combine(Path, entry);
                // An entry that ends in "/" becomes a folder. Any other entry becomes a file whose
                // content is its own name, so "b.txt" is 5 bytes long.
                if (entry.EndsWith("/")) Directory.CreateDirectory(full);
                else File.WriteAllText(full, entry);
            }
        }

        public string Path { get; }

        /// <summary>
        /// The recursive delete also removes anything the test created inside the folder.
        /// </summary>
        public void Dispose() { Directory.Delete(Path, true); }
    }
}

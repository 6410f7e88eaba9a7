/*
 * Static helpers that wrap the standard open and save file dialogs. Each one builds a dialog,
 * applies only the title, start folder, file name and filter arguments that are not empty, shows
 * the dialog modally and disposes it before returning. An empty filter falls back to an all-files
 * filter. The overloads without an owner pass null, which shows the dialog without an owner
 * window. On cancel, the single-file methods return an empty string and the multi-select method
 * returns null.
 */
using System;
using System.Windows.Forms;

namespace Telsano.IO
{
    public class AwFileDialog
    {
        public static string GetOpenFileName(string title, string initialDirectory, string filter)
        {
            return AwFileDialog.GetOpenFileName(null, title, initialDirectory, filter);
        }

        /// <summary>
        /// Returns the chosen path, or an empty string when the dialog does not end with OK.
        /// Arguments are compared only against the empty string, so a null argument is assigned to
        /// its property as it is.
        /// </summary>
        public static string GetOpenFileName(IWin32Window owner, string title, string initialDirectory, string filter)
        {
            string str = "";
            OpenFileDialog openFileDialog = new OpenFileDialog();
            if (title != "")
                openFileDialog.Title = title;
            if (initialDirectory != "")
                openFileDialog.InitialDirectory = initialDirectory;
            if (filter != "")
                openFileDialog.Filter = filter;
            else
                openFileDialog.Filter = "All files (*.*)|*.*";

            DialogResult dialogResult;
            if (owner != null)
                dialogResult = openFileDialog.ShowDialog(owner);
            else
                dialogResult = openFileDialog.ShowDialog();
            if (dialogResult == DialogResult.OK)
                str = openFileDialog.FileName;

            openFileDialog.Dispose();
            return str;
        }

        public static string[] GetOpenFileNames(string title, string initialDirectory, string filter)
        {
            return AwFileDialog.GetOpenFileNames(null, title, initialDirectory, filter);
        }

        /// <summary>
        /// Uses the same setup with Multiselect turned on and returns every chosen path, or null on
        /// cancel. Unlike the single-file methods, it catches an exception thrown while the dialog
        /// is shown, displays its message in a box and then returns null.
        /// </summary>
        public static string[] GetOpenFileNames(IWin32Window owner, string title, string initialDirectory, string filter)
        {
            string[] fileNames = null;
            OpenFileDialog openFileDialog = new OpenFileDialog();
            if (title != "")
                openFileDialog.Title = title;
            if (initialDirectory != "")
                openFileDialog.InitialDirectory = initialDirectory;
            if (filter != "")
                openFileDialog.Filter = filter;
            else
                openFileDialog.Filter = "All files (*.*)|*.*";
            openFileDialog.Multiselect = true;
            try
            {
                DialogResult dialogResult;
                if (owner != null)
                    dialogResult = openFileDialog.ShowDialog(owner);
                else
                    dialogResult = openFileDialog.ShowDialog();
                if (dialogResult == DialogResult.OK)
                    fileNames = openFileDialog.FileNames;
            }
            catch (Exception ex)
            {
                string str = ex.Message + "    ";
                MessageBox.Show(str, "Confirmation", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
            }

            // Reached after both a normal close and a caught exception, so the dialog is disposed
            // in either case.
            openFileDialog.Dispose();
            return fileNames;
        }

        public static string GetSaveFileName(string title, string initialDirectory, string fileName, string filter)
        {
            return AwFileDialog.GetSaveFileName(null, title, initialDirectory, fileName, filter);
        }

        /// <summary>
        /// fileName pre-fills the dialog's file name box. The method returns the confirmed path, or
        /// an empty string when the dialog does not end with OK.
        /// </summary>
        public static string GetSaveFileName(IWin32Window owner, string title, string initialDirectory, string fileName, string filter)
        {
            string str = "";
            SaveFileDialog saveFileDialog = new SaveFileDialog();
            if (title != "")
                saveFileDialog.Title = title;
            if (initialDirectory != "")
                saveFileDialog.InitialDirectory = initialDirectory;
            if (fileName != "")
                saveFileDialog.FileName = fileName;
            if (filter != "")
                saveFileDialog.Filter = filter;
            else
                saveFileDialog.Filter = "All files (*.*)|*.*";

            DialogResult dialogResult;
            if (owner != null)
                dialogResult = saveFileDialog.ShowDialog(owner);
            else
                dialogResult = saveFileDialog.ShowDialog();
            if (dialogResult == DialogResult.OK)
                str = saveFileDialog.FileName;

            saveFileDialog.Dispose();
            return str;
        }

        /// <summary>
        /// The private constructor blocks instances; every member is static.
        /// </summary>
        private AwFileDialog()
        {
        }
    }
}

/*
 * Wraps the Windows Forms open and save file dialogs in static helpers that return the chosen path
 * or paths. Each ownerless overload forwards null to its full overload. The full overload copies
 * only non-empty settings onto a new dialog and substitutes an all-files filter when the filter is
 * empty. It then shows the dialog modally and reads the result only when the user confirms with
 * OK. The dialog is disposed before the method returns.
 */
using System;
using System.Windows.Forms;

namespace Telsano.IO {
    /// <summary>
    /// ファイルダイアログを管理するクラス
    /// </summary>
    public class AwFileDialog {
        /// <summary>
        /// 標準のファイルダイアログを開き、ファイル名を取得します。(owner = null)
        /// </summary>
        /// <param name="title">ダイアログのタイトルのdefault値</param>
        /// <param name="initialDirectory">ダイアログに表示するフォルダの全パスのdefault値</param>
        /// <param name="filter">フィルタ文字列 <example>例：filter = "C# files(*.cs)|*.cs|All files|*.*";</example></param>
        /// <returns>取得したファイルパス</returns>
        public static String GetOpenFileName(String title, String initialDirectory, String filter) {
            // A null owner makes the full overload take the ownerless ShowDialog branch.
            return GetOpenFileName(null, title, initialDirectory, filter);
        }
        /// <summary>
        /// 標準のファイルダイアログを開き、ファイル名を取得します。
        /// </summary>
        /// <param name="owner">モーダルダイアログボックスの所有権を指定して、IWin32Window データオブジェクトの値を入れます。</param>
        /// <param name="title">ダイアログのタイトルのdefault値</param>
        /// <param name="initialDirectory">ダイアログに表示するフォルダの全パスのdefault値</param>
        /// <param name="filter">フィルタ文字列 <example>例：filter = "C# files(*.cs)|*.cs|All files|*.*";</example></param>
        /// <returns>取得したファイルパス</returns>
        public static String GetOpenFileName(IWin32Window owner, String title, String initialDirectory, String filter) {
            // Stays empty unless the user confirms, so callers detect a cancelled dialog by
            // checking for an empty string, not null.
            String retStr = "";

            OpenFileDialog dialog = new OpenFileDialog();
            // Only non-empty values are copied, so passing "" keeps the dialog's own default
            // title.
            if (title != "") {
                dialog.Title = title;
            }
            if (initialDirectory != "") {
                dialog.InitialDirectory = initialDirectory;
            }
            // The filter must alternate label and pattern around '|', as in "C# files(*.cs)|*.cs".
            // If it does not, setting Filter throws, and here that exception propagates to the
            // caller.
            if (filter != "") {
                dialog.Filter = filter;
            } else {
                // The fallback gives the file type list one entry that matches every file when no
                // filter is supplied.
                dialog.Filter = "All files (*.*)|*.*";
            }

            DialogResult result;
            // With an owner the dialog is modal to that window; the parameterless ShowDialog uses
            // the currently active window instead.
            if (owner != null) {
                result = dialog.ShowDialog(owner);
            } else {
                result = dialog.ShowDialog();
            }
            // Any result other than OK, such as Cancel, leaves the empty string in place.
            if (result == DialogResult.OK) {
                retStr = dialog.FileName;
            }

            // FileName has already been copied into retStr, so the dialog can be released before
            // returning.
            dialog.Dispose();
            return retStr;
        }

        /// <summary>
        /// 標準のファイルダイアログを開き、ファイル名群を取得します。(owner = null)
        /// </summary>
        /// <param name="title">ダイアログのタイトルのdefault値</param>
        /// <param name="initialDirectory">ダイアログに表示するフォルダの全パスのdefault値</param>
        /// <param name="filter">フィルタ文字列 <example>例：filter = "C# files(*.cs)|*.cs|All files|*.*";</example></param>
        /// <returns>取得したファイルパス群</returns>
        public static String[] GetOpenFileNames(String title, String initialDirectory, String filter) {
            return GetOpenFileNames(null, title, initialDirectory, filter);
        }
        /// <summary>
        /// 標準のファイルダイアログを開き、ファイル名群を取得します。
        /// </summary>
        /// <param name="owner">モーダルダイアログボックスの所有権を指定して、IWin32Window データオブジェクトの値を入れます。</param>
        /// <param name="title">ダイアログのタイトルのdefault値</param>
        /// <param name="initialDirectory">ダイアログに表示するフォルダの全パスのdefault値</param>
        /// <param name="filter">フィルタ文字列 <example>例：filter = "C# files(*.cs)|*.cs|All files|*.*";</example></param>
        /// <returns>取得したファイルパス群</returns>
        public static String[] GetOpenFileNames(IWin32Window owner, String title, String initialDirectory, String filter) {
            // Stays null unless the user confirms, so a cancelled or failed dialog yields null
            // rather than an empty array.
            String[] retList = null;

            OpenFileDialog dialog = new OpenFileDialog();
            if (title != "") {
                dialog.Title = title;
            }
            if (initialDirectory != "") {
                dialog.InitialDirectory = initialDirectory;
            }
            if (filter != "") {
                dialog.Filter = filter;
            } else {
                dialog.Filter = "All files (*.*)|*.*";
            }
            // Multiselect lets the user pick several files, which FileNames then returns together;
            // picking one file gives an array of length one.
            dialog.Multiselect = true;

            // Only showing the dialog is guarded here, so an invalid filter set above still throws
            // to the caller.
            try {
                DialogResult result;
                if (owner != null) {
                    result = dialog.ShowDialog(owner);
                } else {
                    result = dialog.ShowDialog();
                }
                if (result == DialogResult.OK) {
                    retList = dialog.FileNames;
                }
            } catch (Exception ex) {
                String str = ex.Message + "    ";
                MessageBox.Show(str, "Confirmation", MessageBoxButtons.OK, MessageBoxIcon.Information);
            }

            // Placed after the try/catch so the dialog is disposed on both the normal and the
            // caught-exception paths.
            dialog.Dispose();
            return retList;
        }

        /// <summary>
        /// 標準のファイルダイアログを開き、ファイル名を取得します。(owner = null)
        /// </summary>
        /// <param name="title">ダイアログのタイトルのdefault値</param>
        /// <param name="initialDirectory">ダイアログに表示するフォルダの全パスのdefault値</param>
        /// <param name="fileName">ダイアログに表示するファイル名のdefault値</param>
        /// <param name="filter">フィルタ文字列 <example>例：filter = "C# files(*.cs)|*.cs|All files|*.*";</example></param>
        /// <returns>取得したファイルパス</returns>
        public static String GetSaveFileName(String title, String initialDirectory, String fileName, String filter) {
            return GetSaveFileName(null, title, initialDirectory, fileName, filter);
        }
        /// <summary>
        /// 標準のファイルダイアログを開き、ファイル名を取得します。
        /// </summary>
        /// <param name="owner">モーダルダイアログボックスの所有権を指定して、IWin32Window データオブジェクトの値を入れます。</param>
        /// <param name="title">ダイアログのタイトルのdefault値</param>
        /// <param name="initialDirectory">ダイアログに表示するフォルダの全パスのdefault値</param>
        /// <param name="fileName">ダイアログに表示するファイル名のdefault値</param>
        /// <param name="filter">フィルタ文字列 <example>例：filter = "C# files(*.cs)|*.cs|All files|*.*";</example></param>
        /// <returns>取得したファイルパス</returns>
        public static String GetSaveFileName(IWin32Window owner, String title, String initialDirectory, String fileName, String filter) {
            // Stays empty unless the user confirms, matching GetOpenFileName's convention for a
            // cancelled dialog.
            String retStr = "";

            SaveFileDialog dialog = new SaveFileDialog();
            if (title != "") {
                dialog.Title = title;
            }
            if (initialDirectory != "") {
                dialog.InitialDirectory = initialDirectory;
            }
            // Pre-fills the suggested name in the file name box; an empty string leaves the box
            // blank.
            if (fileName != "") {
                dialog.FileName = fileName;
            }
            if (filter != "") {
                dialog.Filter = filter;
            } else {
                dialog.Filter = "All files (*.*)|*.*";
            }

            DialogResult result;
            // OverwritePrompt is not changed, so the dialog's default overwrite confirmation still
            // runs before OK is returned.
            if (owner != null) {
                result = dialog.ShowDialog(owner);
            } else {
                result = dialog.ShowDialog();
            }
            if (result == DialogResult.OK) {
                retStr = dialog.FileName;
            }

            // The chosen path has already been copied, so the dialog can be released before
            // returning it.
            dialog.Dispose();
            return retStr;
        }


        /// <summary>
        /// AwFileDialog のインスタンスを初期化します。
        /// </summary>
        private AwFileDialog() { }
    }
}

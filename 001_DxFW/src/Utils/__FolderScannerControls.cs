using System;
using System.IO;
using DevExpress.XtraEditors;
using VALRITO.Sys;

namespace DxFW.Utils;

/// <summary>
/// Watches a folder while its toggle button is checked and raises GettingNewDoc, on the UI thread,
/// for each file that arrives; with includeExistingFiles the files already there are raised when
/// the toggle is checked.
/// </summary>
public class __FolderScannerControls : IDisposable
{
    private readonly FileSystemWatcher _watcher;
    private readonly CheckButton _toggle;
    private readonly bool _includeExistingFiles;

    public event EventHandler<GettingNewDocEventArgs> GettingNewDoc;

    public __FolderScannerControls(string folder, bool includeExistingFiles, bool includeSubdirectories, CheckButton toggle)
    {
        _includeExistingFiles = includeExistingFiles;
        _toggle = toggle;
        _watcher = new FileSystemWatcher(folder) { IncludeSubdirectories = includeSubdirectories, SynchronizingObject = toggle };
        _watcher.Created += (s, e) => GettingNewDoc?.Invoke(this, new GettingNewDocEventArgs(e.FullPath));
        _toggle.CheckedChanged += Toggle_CheckedChanged;
        _watcher.EnableRaisingEvents = toggle.Checked;
    }

    private void Toggle_CheckedChanged(object sender, EventArgs e)
    {
        _watcher.EnableRaisingEvents = _toggle.Checked;
        if (_toggle.Checked && _includeExistingFiles)
            foreach (var file in Directory.GetFiles(_watcher.Path, "*", _watcher.IncludeSubdirectories ? SearchOption.AllDirectories : SearchOption.TopDirectoryOnly))
                GettingNewDoc?.Invoke(this, new GettingNewDocEventArgs(file));
    }

    public void Dispose()
    {
        _toggle.CheckedChanged -= Toggle_CheckedChanged;
        _watcher.Dispose();
    }
}

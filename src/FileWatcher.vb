Public Class FileWatcher
    Public Event SizeChanged()
    Private Watcher As IO.FileSystemWatcher

    ' Raises SizeChanged, on the watcher's thread, whenever the size of Path + FileName changes.
    Public Sub New(Path As String, FileName As String)
        Watcher = New IO.FileSystemWatcher(Path, FileName)
        Watcher.NotifyFilter = IO.NotifyFilters.Size
        AddHandler Watcher.Changed, Sub() RaiseEvent SizeChanged()
        Watcher.EnableRaisingEvents = True
    End Sub
End Class

''' <summary>
''' Help window, opened from Help &gt; Help. Its read-only text tells how to use the main window.
''' </summary>
Public Class frmHelp

End Class

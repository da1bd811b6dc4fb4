' Version information dialog opened from Help > About; its OK button closes it.
Public Class frmAbout

End Class

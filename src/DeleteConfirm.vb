''' <summary>
''' Asks before existing database files are replaced. OK and Cancel set the dialog's result.
''' </summary>
Public Class DeleteConfirm

End Class

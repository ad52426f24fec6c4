''' <summary>
''' Adds no members or event handlers of its own to the form.
''' </summary>
Public Class frmImportZip

End Class

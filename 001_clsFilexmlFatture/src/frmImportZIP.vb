''' <summary>
''' Form class with no members of its own, referenced by a field of clsFIleFattureXml.
''' </summary>
Public Class frmImportZIP

End Class

Option Strict On
Option Explicit On

''' <summary>
''' Marks one clsWebDirFile by its HashCode in a clsHashItems list, as frmImportWeb does to keep
''' the list selection while the index is reloaded. It holds nothing beyond the hash.
''' </summary>
Friend Class clsWebDirFileHashItem
  Inherits clsHashItemEmpty
End Class

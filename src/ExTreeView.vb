''' <summary>
''' The project tree of the export and import windows: check boxes on the project nodes and
''' text drawn by the form (DrawMode OwnerDrawText).
''' </summary>
Public Class ExTreeView
    Inherits TreeView
End Class

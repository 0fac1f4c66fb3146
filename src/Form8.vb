''' <summary>
''' The form that YTupload_click shows; nothing else in the program says what it holds.
''' </summary>
Public Class Form8
    Inherits DevComponents.DotNetBar.Office2007Form
End Class

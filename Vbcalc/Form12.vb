Option Strict Off
Option Explicit On
''' <summary>A window of the contour set that Form10 only closes.</summary>
Friend Class Form12
    Inherits System.Windows.Forms.Form
End Class

''' <summary>
''' Window the main form opens from its Explanation help menu item; it declares no members here.
''' </summary>
Public Class helpForm

End Class

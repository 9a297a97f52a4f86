' Replacement for Engine.DGV of the maker's own Engine library (not to be had): frmHaupt creates
' it on a right-click in the grid and calls none of its members.
Public Class DGV
End Class

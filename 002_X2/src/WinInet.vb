''' <summary>
''' Internet connection helper; frmConnection only creates it.
''' </summary>
Public Class WinInet
End Class

' SKELETON - to be written
Public Class FrmMT5032_設定
    Inherits Form
End Class

' SKELETON - to be written
Public Class mFrmRptPrint
    Inherits Form
End Class

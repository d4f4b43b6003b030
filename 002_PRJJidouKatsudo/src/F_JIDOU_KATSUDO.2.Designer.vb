Partial Class F_JIDOU_KATSUDO
    Inherits ComControl.ComHimaFormC

    Private WithEvents lbl4 As System.Windows.Forms.Label
End Class

Partial Class F_JIDOU_KATSUDO
    Inherits ComControl.ComHimaFormC
#Region "Windows フォーム デザイナーで生成されたコード "

#End Region
End Class

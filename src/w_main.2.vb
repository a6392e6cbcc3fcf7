Imports Sybase.DataWindow

Partial Public Class w_main
    Inherits System.Windows.Forms.Form

#Region " Windows フォーム デザイナで生成されたコード "

#End Region
End Class

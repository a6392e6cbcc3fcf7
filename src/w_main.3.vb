Partial Public Class w_main
    Inherits System.Windows.Forms.Form

#Region " Windows フォーム デザイナによって生成されたコード "

#End Region

End Class

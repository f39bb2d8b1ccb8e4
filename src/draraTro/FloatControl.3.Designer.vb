Partial Class FloatControl
    Inherits System.Windows.Forms.Form

End Class

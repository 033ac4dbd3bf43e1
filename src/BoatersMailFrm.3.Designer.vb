Partial Class BoatersMailFrm
    Inherits System.Windows.Forms.Form

End Class

Partial Class FrmCreditNoteStock
    Inherits System.Windows.Forms.Form

End Class

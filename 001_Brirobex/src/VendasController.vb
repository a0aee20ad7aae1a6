''' <summary>
''' Document types of the sales documents, as numbered in TIPOS_DOCUMENTOS (Tipo_Doc); each
''' value writes the issued code into the column of its type (CodFT, CodGRM, CodGT ...).
''' </summary>
Public Module VendasController

    Public Enum eDocType As Integer
        eInvoice = 1                 ' Fatura (CodFT)
        eRawCreditNote = 7           ' Guia de remessa (CodGRM)
        eRawDonationNote = 8         ' Guia de transporte (CodGT)
        eRawDebitNoteOther = 9       ' Guia de transporte de obra (CodGTO)
        eRawInvoiceNoteDebit = 10    ' Nota de débito (CodNTD)
        eRawInvoiceNoteCredit = 11   ' Nota de crédito (CodNTC)
        eEstimative = 12             ' Orçamento (CodORC)
        eSalesOrder = 13             ' Fatura simplificada (CodVND)
        ePickingList = 19            ' Guia de devolução (CodDEV)
        eBudgetPass = 20             ' Guia de devolução de fornecedor (CodDEV)
        eRawDonationNoteOther = 22   ' Guia de transporte de fornecedor (CodGT)
        eRawInvoiceAnul = 33         ' Fatura de adiantamento (CodFT)
        eRawCreditNoteOther = 34     ' Nota de crédito de adiantamento (CodNTC)
        ' The credit type whose issue returns the goods to stock: only the credit note (11) asks for
        ' the goods returned (FrmCreditNoteStock); the advance-payment credit note (34) moves no stock.
        eInvoiceCredit = 11
        eAdvancedSaleNote = 11
    End Enum

End Module

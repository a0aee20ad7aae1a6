''' <summary>
''' Document types of the sales documents, as numbered in TIPOS_DOCUMENTOS (Tipo_Doc); each
''' value writes the issued code into the column of its type (CodFT, CodGRM, CodGT ...).
''' </summary>
Public Module VendasController

    Public Enum eDocType As Integer
        eInvoice = 1                 ' Fatura (CodFT)
        eDeliveryNote = 7            ' Guia de remessa (CodGRM)
        eTransportNote = 8           ' Guia de transporte (CodGT)
        eWorksTransportNote = 9      ' Guia de transporte de obra (CodGTO)
        eRawInvoiceNoteDebit = 10    ' Nota de débito (CodNTD)
        eRawInvoiceNoteCredit = 11   ' Nota de crédito (CodNTC)
        eEstimative = 12             ' Orçamento (CodORC)
        eSimplifiedInvoice = 13      ' Fatura simplificada (CodVND)
        eCustomerReturnNote = 19     ' Guia de devolução (CodDEV)
        eSupplierReturnNote = 20     ' Guia de devolução de fornecedor (CodDEV)
        eSupplierTransportNote = 22  ' Guia de transporte de fornecedor (CodGT)
        eAdvanceInvoice = 33         ' Fatura de adiantamento (CodFT)
        eAdvanceCreditNote = 34      ' Nota de crédito de adiantamento (CodNTC)
        ' The credit type whose issue returns the goods to stock: only the credit note (11) asks for
        ' the goods returned (FrmCreditNoteStock); the advance-payment credit note (34) moves no stock.
        eInvoiceCredit = 11
        eStockReturnCreditNote = 11
    End Enum

End Module

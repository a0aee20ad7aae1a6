' Each handler sends the open document to an export of another document type. It logs the action,
' maps the current type code in lblTipoDoc to a destination type, and stores both codes in
' Principal.TpDocDestino and Principal.TpDocOrigem. It then opens a Tree_Export_Doc child form
' with "EXPORTA" and the document code. Both shared values are written before the child form is
' opened.
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.IO.File
Imports QRCoder
Imports WinForms = System.Windows.Forms
Imports DevComponents.DotNetBar
Partial Public Class Documentos
    Inherits System.Windows.Forms.Form

    Private Sub GuiaDeTransporteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GuiaDeTransporteToolStripMenuItem.Click

        Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Exportar Documento para Guias de Transporte")

        ' There is no Case Else, so a type code outside both lists leaves TpDocDestino at whatever
        ' value an earlier export set. For example, "5" maps to 8 and "20" maps to 22.
        Select Case lblTipoDoc.Text
            Case "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "19", "33", "34"
                Principal.TpDocDestino = 8
            Case "14", "15", "16", "17", "18", "20", "21", "22", "23", "24", "25"
                Principal.TpDocDestino = 22
        End Select
        ' CInt throws if the label text is not numeric. That happens after TpDocDestino has
        ' already been changed.
        Principal.TpDocOrigem = CInt(lblTipoDoc.Text)

        ' The child form receives the mode string "EXPORTA" and the document code from
        ' CodigoTextBox2.
        Principal.AddChildFormArgs(GetType(Tree_Export_Doc), sender, New Object() {"EXPORTA", CodigoTextBox2.Text}, True, Nothing)

    End Sub

    Private Sub GuiaDeTransporteObraToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GuiaDeTransporteObraToolStripMenuItem.Click

        Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Exportar Documento para Guias de Transporte Obra")

        ' These lists match the transport guide handler, but the first group maps to 9 instead of
        ' 8. Codes 14 to 25 still map to 22.
        Select Case lblTipoDoc.Text
            Case "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "19", "33", "34"
                Principal.TpDocDestino = 9
            Case "14", "15", "16", "17", "18", "20", "21", "22", "23", "24", "25"
                Principal.TpDocDestino = 22
        End Select
        Principal.TpDocOrigem = CInt(lblTipoDoc.Text)


        Principal.AddChildFormArgs(GetType(Tree_Export_Doc), sender, New Object() {"EXPORTA", CodigoTextBox2.Text}, True, Nothing)

    End Sub

    Private Sub NotasDeCréditoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NotasDeCréditoToolStripMenuItem.Click

        Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Exportar Documento para Notas de Crédito")

        ' Code "33" is handled apart and maps to 34. Code "34" appears in no list here, so it
        ' keeps the previous destination.
        Select Case lblTipoDoc.Text
            Case "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "19"
                Principal.TpDocDestino = 11
            Case "33"
                Principal.TpDocDestino = 34
            Case "14", "15", "16", "17", "18", "20", "21", "22", "23", "24", "25"
                Principal.TpDocDestino = 18
        End Select
        Principal.TpDocOrigem = CInt(lblTipoDoc.Text)


        Principal.AddChildFormArgs(GetType(Tree_Export_Doc), sender, New Object() {"EXPORTA", CodigoTextBox2.Text}, True, Nothing)

    End Sub

    Private Sub NotasDeDébitoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NotasDeDébitoToolStripMenuItem.Click

        Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Exportar Documento para Notas de Débito")

        ' For example, "33" maps to 10 and "17" maps to 17.
        Select Case lblTipoDoc.Text
            Case "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "19", "33", "34"
                Principal.TpDocDestino = 10
            Case "14", "15", "16", "17", "18", "20", "21", "22", "23", "24", "25"
                Principal.TpDocDestino = 17
        End Select
        Principal.TpDocOrigem = CInt(lblTipoDoc.Text)

        ' The call is the same as in the other handlers. Only TpDocDestino differs.
        Principal.AddChildFormArgs(GetType(Tree_Export_Doc), sender, New Object() {"EXPORTA", CodigoTextBox2.Text}, True, Nothing)

    End Sub

End Class

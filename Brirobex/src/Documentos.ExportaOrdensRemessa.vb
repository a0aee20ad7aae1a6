' Menu handlers that send the open document to another document type through the Tree_Export_Doc
' child form. Each handler writes a log line with the user and time, then sets the shared
' Principal.TpDocDestino from the current lblTipoDoc.Text. It also sets Principal.TpDocOrigem to
' that same type as a number. Only then does it open the child form with the mode "EXPORTA" and
' this document's code, so both shared values are already set when it opens. The four handlers
' differ only in the log text and the destination values.
Partial Public Class Documentos
    Inherits System.Windows.Forms.Form

#Region "Permissões de Exportação Desta Tabela"


    Private Sub OrdemDeProduçãoToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OrdemDeProduçãoToolStripMenuItem.Click
        Call Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Exportar Documento para Encomendas de Clientes")
        ' Both branches assign 3, so every listed type gets the same destination. A type in
        ' neither list leaves TpDocDestino at whatever an earlier export left there.
        Select Case lblTipoDoc.Text
            Case "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "19", "33", "34"
                Principal.TpDocDestino = 3
            Case "14", "15", "16", "17", "18", "20", "21", "22", "23", "24", "25"
                Principal.TpDocDestino = 3
        End Select

        '// saber de onde vinhamos, o destino está acima

        Principal.TpDocOrigem = CInt(lblTipoDoc.Text)

        ' The arguments are the mode string "EXPORTA" and the code from CodigoTextBox2. The
        ' destination and origin travel through Principal rather than this array.
        Principal.AddChildFormArgs(GetType(Tree_Export_Doc), sender, New Object() {"EXPORTA", Me.CodigoTextBox2.Text}, True, Nothing)
    End Sub
    Private Sub OrdemDeProduçãoNãoConformeToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OrdemDeProduçãoNãoConformeToolStripMenuItem.Click
        Call Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Exportar Documento para Ordens de Produção Não Conforme")
        ' As above, both groups map to destination 5. Unlisted types keep the previous
        ' TpDocDestino.
        Select Case lblTipoDoc.Text
            Case "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "19", "33", "34"
                Principal.TpDocDestino = 5
            Case "14", "15", "16", "17", "18", "20", "21", "22", "23", "24", "25"
                Principal.TpDocDestino = 5
        End Select

        '// saber de onde vinhamos, o destino está acima

        Principal.TpDocOrigem = CInt(lblTipoDoc.Text)

        Principal.AddChildFormArgs(GetType(Tree_Export_Doc), sender, New Object() {"EXPORTA", Me.CodigoTextBox2.Text}, True, Nothing)
    End Sub
    Private Sub OrdemDeProduçãoMontagemToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OrdemDeProduçãoMontagemToolStripMenuItem.Click
        Call Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Exportar Documento para Ordens de Produção Montagem")
        ' Both groups map to destination 6, so the split has no effect on the result here.
        Select Case lblTipoDoc.Text
            Case "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "19", "33", "34"
                Principal.TpDocDestino = 6
            Case "14", "15", "16", "17", "18", "20", "21", "22", "23", "24", "25"
                Principal.TpDocDestino = 6
        End Select

        '// saber de onde vinhamos, o destino está acima

        Principal.TpDocOrigem = CInt(lblTipoDoc.Text)

        Principal.AddChildFormArgs(GetType(Tree_Export_Doc), sender, New Object() {"EXPORTA", Me.CodigoTextBox2.Text}, True, Nothing)
    End Sub
    Private Sub GuiaDeRemessaToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles GuiaDeRemessaToolStripMenuItem.Click
        Call Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Exportar Documento para Guias de Remessa")
        ' This is the only handler where the two groups differ. For example, type "5" gives
        ' destination 7 and origin 5, while type "20" gives destination 16 and origin 20.
        Select Case lblTipoDoc.Text
            Case "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "19", "33", "34"
                Principal.TpDocDestino = 7
            Case "14", "15", "16", "17", "18", "20", "21", "22", "23", "24", "25"
                Principal.TpDocDestino = 16
        End Select

        '// saber de onde vinhamos, o destino está acima

        Principal.TpDocOrigem = CInt(lblTipoDoc.Text)

        ' CInt on the line above throws if lblTipoDoc holds non-numeric text, so this call is
        ' reached only with a numeric origin.
        Principal.AddChildFormArgs(GetType(Tree_Export_Doc), sender, New Object() {"EXPORTA", Me.CodigoTextBox2.Text}, True, Nothing)
    End Sub
#End Region

End Class

Partial Public Class Configuracoes

    ''' <summary>
    ''' Fills the settings, document types, abbreviations, delete code and modules, shows the
    ''' local options kept in My.Settings and the company's document image and logo.
    ''' </summary>
    Private Sub Configuracoes_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Restores the normal window state and repaints the main form before any data is loaded.
        Me.WindowState = FormWindowState.Normal
        Principal.Refresh()
        Try
            ' All five fills share one Try, so a failure in one skips the fills after it; the form
            ' still opens with whatever loaded, and the steps after the Catch still run.
            Me.CONFIGURACOESTableAdapter.Fill(Me.BrirobexDataSet.CONFIGURACOES)
            Me.TIPOS_DOCUMENTOSTableAdapter.Fill(Me.BrirobexDataSet.TIPOS_DOCUMENTOS)
            Me.ABRVDOCSTableAdapter.Fill(Me.BrirobexDataSet.ABRVDOCS)
            Me.DELETEPASSTableAdapter.Fill(Me.BrirobexDataSet.DELETEPASS)
            Me.ModulosTableAdapter.Fill(Me.BrirobexDataSet.Modulos)
        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao carregar as configurações!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
        ' These three options are per-user local settings, not database columns; the Gravar
        ' handler writes them back.
        chkGuardaLinha.Checked = My.Settings.GuardaLinha
        chkVDescrProd.Checked = My.Settings.VDescricaoProd
        chkMemPrice.Checked = My.Settings.MemLastPrice
        ' Both image loaders handle their own errors by clearing their picture box, so neither can
        ' stop the form from loading.
        MostraImagemDocs()
        MostraImagemLogotipo()
    End Sub

    Private Sub Configuracoes_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' The log line holds the user label text, the date, the time, the form title and the word
        ' FECHAR.
        Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - FECHAR")
        Principal.Refresh()
    End Sub

    ''' <summary>
    ''' "Gravar": saves the abbreviations and the settings, and the local options into My.Settings.
    ''' </summary>
    Private Sub ABRVDOCSBindingNavigatorSaveItem_Click(sender As Object, e As EventArgs) Handles ABRVDOCSBindingNavigatorSaveItem.Click
        Try
            ' Validate commits the value still being edited in a control, and EndEdit pushes each
            ' binding source's current row into the DataSet; without these, the last typed value
            ' would not reach the tables the adapters save.
            Me.Validate()
            Me.ABRVDOCSBindingSource.EndEdit()
            Me.CONFIGURACOESBindingSource.EndEdit()
            ' ABRVDOCS is saved first, so if the CONFIGURACOES update fails the abbreviation
            ' changes are already stored.
            Me.ABRVDOCSTableAdapter.Update(Me.BrirobexDataSet.ABRVDOCS)
            Me.CONFIGURACOESTableAdapter.Update(Me.BrirobexDataSet.CONFIGURACOES)
        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao gravar as configurações!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ' Leaving here keeps My.Settings unchanged, so local options are stored only after a
            ' successful database save.
            Exit Sub
        End Try
        ' LigarContabilidade is written here, but the load handler does not set its check box from
        ' My.Settings.
        My.Settings.GuardaLinha = chkGuardaLinha.Checked
        My.Settings.VDescricaoProd = chkVDescrProd.Checked
        My.Settings.MemLastPrice = chkMemPrice.Checked
        My.Settings.LigarContabilidade = LigarContabilidadeCheckBox.Checked
        My.Settings.Save()
        BrirobexComponents.MessageBox.Show("Alterações gravadas com sucesso.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>Saves the document types (names, abbreviations, counters, copies).</summary>
    Private Sub ToolStripButton7_Click(sender As Object, e As EventArgs) Handles ToolStripButton7.Click
        Try
            Me.Validate()
            Me.TIPOS_DOCUMENTOSBindingSource.EndEdit()
            ' On failure only a message is shown; the unsaved edits stay in the grid.
            Me.TIPOS_DOCUMENTOSTableAdapter.Update(Me.BrirobexDataSet.TIPOS_DOCUMENTOS)
        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao gravar os tipos de documentos!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

End Class

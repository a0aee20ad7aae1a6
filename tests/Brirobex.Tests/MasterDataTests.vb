Imports System.Data.SqlClient
Imports System.Globalization
Imports System.IO
Imports System.Reflection
Imports System.Threading
Imports System.Xml.Linq

Namespace MasterData

''' <summary>The small tables of Principal's backstage and master data ribbon: create, edit, find and delete.</summary>
Public Class TabelasTests

    ''' <summary>
    ''' Each test class's constructor calls Prepara. xUnit builds a new instance of the class for
    ''' every test, so Prepara runs before each test in this class. Tests that change the user level
    ''' call Prepara again in their Finally blocks.
    ''' </summary>
    Public Sub New()
        Prepara()
    End Sub

    ''' <summary>
    ''' Returns the list behind a box by reading the DataSource of the box's first data binding. The
    ''' index throws if the box has no binding. The cast throws if that source is not a
    ''' BindingSource. Ciclo uses it to reach the list the screen's grid and boxes share.
    ''' </summary>
    Private Shared Function Fonte(ByVal frm As Form, ByVal caixa As String) As BindingSource
        Return CType(Ctl(Of Control)(frm, caixa).DataBindings(0).DataSource, BindingSource)
    End Function

    ''' <summary>Makes the row whose column holds the value the current one, as a click on its grid row does.</summary>
    Private Shared Sub VaiPara(ByVal bs As BindingSource, ByVal coluna As String, ByVal valor As String)
        ' Scans the list in order and stops at the first row whose column text equals the value,
        ' so with duplicate values the earliest row wins. DBNull compares as an empty string.
        ' Setting Position makes that row current the way a grid click does. Espera follows so
        ' whatever the move triggers can run before the caller goes on.
        For i As Integer = 0 To bs.Count - 1
            If CType(bs(i), DataRowView)(coluna).ToString() = valor Then
                bs.Position = i
                Espera()
                Return
            End If
        Next
        ' Failing here names the value that is missing. That is clearer than a later assertion
        ' made on the wrong row.
        Throw New Xunit.Sdk.XunitException(valor & " não está na lista")
    End Sub

    ''' <summary>A double-click on the current row of the screen's grid (edit mode).</summary>
    Private Shared Sub Edita(ByVal frm As Form, ByVal bs As BindingSource)
        ' The grid is found because its DataSource is this very BindingSource, not by its name, so
        ' screens with several grids still get the right one. First throws if no grid is bound to
        ' the list.
        Dim grelha = Todos(frm).OfType(Of DataGridView)().First(Function(g) g.DataSource Is bs)
        ' OnCellDoubleClick is protected, so reflection calls it directly with column 0 and the
        ' current row. Math.Max turns a Position of -1 (an empty list) into row 0, so the event
        ' arguments never carry a negative row.
        GetType(DataGridView).GetMethod("OnCellDoubleClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(grelha, New Object() {New DataGridViewCellEventArgs(0, Math.Max(0, bs.Position))})
        Espera()
    End Sub

    ''' <summary>
    ''' One maintenance screen's round, as the user goes: Novo, the boxes typed, Gravar; the row
    ''' found with the search menu (when the screen has one) or picked in the grid; a double-click,
    ''' one box changed, Gravar; then, on the screen opened again, Apagar and Gravar. Each step is
    ''' read back from the table; no message is shown.
    ''' </summary>
    Private Shared Sub Ciclo(Of F As {Form, New})(ByVal tabela As String, ByVal campos As String(,), ByVal alterar As String, ByVal novoValor As String,
                                                 Optional ByVal procura As String = Nothing, Optional ByVal textoProcura As String = Nothing)
        ' Row 0 of campos is the key. Its column 0 names the box and its column 1 holds the value
        ' that identifies the new record in every SQL check. For example, {{"NomeTextBox", "País
        ' 1234567"}} makes the key "País 1234567".
        Dim chave As String = campos(0, 1)
        ' Maps a box name to the table column bound to it through BindingField. The SQL therefore
        ' uses column names read from the screen's bindings rather than the box names.
        Dim coluna As Func(Of F, String, String) = Function(frm, caixa) Ctl(Of Control)(frm, caixa).DataBindings(0).BindingMemberInfo.BindingField
        Using j As New Dialogos, frm As New F
            Abre(frm)
            ' The key's column is read from the first form instance. The second block reads it
            ' again from its own form, through the same lambda.
            Dim col0 As String = coluna(frm, campos(0, 0))
            Clica(frm, "BindingNavigatorAddNewItem")
            ' Each row of campos is typed into its box in array order, so the key box comes first.
            For i As Integer = 0 To campos.GetLength(0) - 1
                Escreve(Ctl(Of Control)(frm, campos(i, 0)), campos(i, 1))
            Next
            Clica(frm, tabela & "BindingNavigatorSaveItem")
            ' Table and column names are concatenated into the SQL, while the key goes in as the
            ' parameter @p0. Exactly one row must match, so each test must build a key that is
            ' unique in its table.
            Assert.Equal(1, CInt(Valor("SELECT COUNT(*) FROM " & tabela & " WHERE " & col0 & " = @p0", chave)))

            ' bs is the list behind the key box. Both the optional search and VaiPara work on it.
            Dim bs As BindingSource = Fonte(frm, campos(0, 0))
            ' On screens with a search menu, the text is queued before the menu is clicked, so the
            ' input the menu asks for receives it. The search must leave at least one row for
            ' VaiPara to find.
            If procura IsNot Nothing Then
                j.Entradas.Enqueue(textoProcura)
                Clica(frm, procura)
                Assert.True(bs.Count >= 1)
            End If
            ' Either way, the row is then picked by its key and opened for editing with a
            ' double-click before the one box is changed.
            VaiPara(bs, col0, chave)
            Edita(frm, bs)
            Escreve(Ctl(Of Control)(frm, alterar), novoValor)
            Clica(frm, tabela & "BindingNavigatorSaveItem")
            ' When the changed box is the key box, the stored key is now novoValor. The read-back
            ' and the whole deletion round that follow then look the record up by the new value.
            If alterar = campos(0, 0) Then chave = novoValor
            ' The read-back compares text: the stored value's ToString must equal novoValor
            ' exactly. That is why decimal fields are given their expected values with the
            ' decimals and comma of the stored value, such as "3,00" or "1,250000".
            Assert.Equal(novoValor, Valor("SELECT " & coluna(frm, alterar) & " FROM " & tabela & " WHERE " & col0 & " = @p0", chave).ToString())
            ' Called once after create, search and edit, this asserts that none of those steps
            ' showed a message box.
            SemMensagens(j)
        End Using
        ' A fresh form instance loads the table again. The deletion therefore runs on the row as
        ' read back from the database, not on the list left in memory by the edit.
        Using j As New Dialogos, frm As New F
            Abre(frm)
            VaiPara(Fonte(frm, campos(0, 0)), coluna(frm, campos(0, 0)), chave)
            ' The navigator's delete only removes the current row from the list. The save that
            ' follows writes the removal, and the count of 0 below proves it reached the table.
            Clica(frm, "BindingNavigatorDeleteItem")
            Clica(frm, tabela & "BindingNavigatorSaveItem")
            SemMensagens(j)
            Assert.Equal(0, CInt(Valor("SELECT COUNT(*) FROM " & tabela & " WHERE " & coluna(frm, campos(0, 0)) & " = @p0", chave)))
        End Using
    End Sub

    <Fact>
    Public Sub Zonas_CriaAlteraProcuraEApaga()
        ' The name carries Numero, so rows left by earlier runs do not match the key lookups,
        ' which expect exactly one row.
        Dim nome As String = "Zona " & Numero()
        ' Zonas keys on its description, changes MercadoTextBox to "N", and searches through the
        ' description menu with the same name it created.
        Ciclo(Of Global.Brirobex.Zonas)("ZONAS", {{"DescricaoTextBox", nome}}, "MercadoTextBox", "N", "DescriçãoToolStripMenuItem", nome)
    End Sub

    <Fact>
    Public Sub Paises_CriaAlteraProcuraEApaga()
        Dim nome As String = "País " & Numero()
        ' Países keys on the name and changes the flag box to a file name. The read-back compares
        ' that text as stored.
        Ciclo(Of Global.Brirobex.Paises)("PAISES", {{"NomeTextBox", nome}}, "BandeiraTextBox", "bandeira.png", "NomeToolStripMenuItem", nome)
    End Sub

    <Fact>
    Public Sub Cores_CriaAlteraEApaga()
        Dim nome As String = "Cor " & Numero()
        ' Here the changed box is the key box itself. Ciclo therefore switches the key to the
        ' darker name before reading back and deleting.
        Ciclo(Of Global.Brirobex.Cores)("CORES", {{"Desc_CorTextBox", nome}}, "Desc_CorTextBox", nome & " escura")
    End Sub

    <Fact>
    Public Sub Categorias_CriaAlteraEApaga()
        Dim nome As String = "Categoria " & Numero()
        ' As with Cores, the description is both key and changed box, so the round ends by
        ' deleting the record under its new description.
        Ciclo(Of Global.Brirobex.Categorias)("CATEGORIAS", {{"DescricaoTextBox", nome}}, "DescricaoTextBox", nome & " B")
    End Sub

    <Fact>
    Public Sub Armazens_CriaAlteraEApaga()
        Dim codigo As String = "A" & Numero()
        ' Two boxes are typed: the code first, so it becomes the key, then a description built
        ' from it. The edit changes only the description.
        Ciclo(Of Global.Brirobex.Armazens)("ARMAZENS", {{"Cod_ArmazemTextBox", codigo}, {"DescricaoTextBox", "Armazém " & codigo}}, "DescricaoTextBox", "Armazém norte")
    End Sub

    <Fact>
    Public Sub Cavaletes_CriaAlteraEApaga()
        Dim codigo As String = "C" & Numero()
        ' Three boxes are typed with the code as key. Depth goes from "3" to "5", and the
        ' read-back compares the stored depth's text with "5".
        Ciclo(Of Global.Brirobex.Cavaletes)("CAVALETES", {{"Cod_CavaleteTextBox", codigo}, {"DescricaoTextBox", "Cavalete " & codigo}, {"ProfundidadeTextBox", "3"}}, "ProfundidadeTextBox", "5")
    End Sub

    ''' <summary>
    ''' Novo then Cancelar returns to the list with nothing added; a level 3 user's Cancelar after
    ''' a double-click leaves Novo and Apagar off.
    ''' </summary>
    <Fact>
    Public Sub TabelasPequenas_NovoECancelar()
        ' Both screens are checked the same way. The Using's f = frm disposes each form at the end
        ' of its pass through the loop.
        For Each frm As Form In {New Global.Brirobex.Armazens, New Global.Brirobex.Cavaletes}
            Using j As New Dialogos, f = frm
                Abre(f)
                Dim grelha = Todos(f).OfType(Of DataGridView)().First()
                ' The row count is taken before Novo. After Cancelar it must be the same, which
                ' shows the blank row added by Novo was discarded.
                Dim linhas As Integer = grelha.RowCount
                Clica(f, "BindingNavigatorAddNewItem")
                ' While a new row is open, ToolStripButton2 is expected to be off.
                ' ToolStripButton3 is the Cancelar that follows.
                Assert.False(Ctl(Of ToolStripItem)(f, "ToolStripButton2").Enabled)
                Clica(f, "ToolStripButton3")
                Assert.True(grelha.Visible)
                Assert.Equal(linhas, grelha.RowCount)
                SemMensagens(j)
            End Using
        Next
        ' Adds a colour so CORES has at least one row, because Edita double-clicks the current
        ' row.
        Exec("INSERT INTO CORES (Desc_Cor) VALUES (@p0)", "Cor " & Numero())
        ' The level is the text of Principal's User_Level item. Setting it to "3 - Consulta" makes
        ' the next screen act for a level 3 user. Finally puts "1 - Administrador" back even when
        ' an assertion fails, so later tests run as administrator.
        Ctl(Of Object)(Apoio.Principal, "User_Level").Text = "3 - Consulta"
        Try
            Using j As New Dialogos, frm As New Global.Brirobex.Cores
                Abre(frm)
                ' The double-click enters edit mode on the new colour's list. Cancelar then
                ' returns to the list, where a level 3 user must find Novo and Apagar off.
                Edita(frm, frm.CORESBindingSource)
                Clica(frm, "ToolStripButton3")
                Assert.False(Ctl(Of ToolStripItem)(frm, "BindingNavigatorAddNewItem").Enabled)
                Assert.False(Ctl(Of ToolStripItem)(frm, "BindingNavigatorDeleteItem").Enabled)
            End Using
        Finally
            Ctl(Of Object)(Apoio.Principal, "User_Level").Text = "1 - Administrador"
        End Try
    End Sub

    <Fact>
    Public Sub Viaturas_CriaAlteraProcuraEApaga()
        Dim nome As String = "Carrinha " & Numero()
        ' Viaturas keys on the description and edits a masked box. The read-back expects
        ' "12-AB-34" exactly as typed, dashes included.
        Ciclo(Of Global.Brirobex.Viaturas)("VIATURAS", {{"DescricaoTextBox", nome}}, "MatriculaMaskedTextBox", "12-AB-34", "DescriçãoToolStripMenuItem", nome)
    End Sub

    <Fact>
    Public Sub GruposDeClientes_CriaAlteraProcuraEApaga()
        Dim nome As String = "G" & Numero()
        ' The description is both key and changed field, so the key moves to the name with "X"
        ' appended.
        Ciclo(Of Global.Brirobex.Grupos_Clientes)("GRUPOS_CLIENTES", {{"DescricaoTextBox", nome}}, "DescricaoTextBox", nome & "X", "DescriçãoToolStripMenuItem", nome)
    End Sub

    <Fact>
    Public Sub TiposDeRappel_CriaAlteraProcuraEApaga()
        ' The key is "Z" plus one letter, and Mod binds before +. With 1234567, 1234567 Mod 26 = 9
        ' and Chr(65 + 9) is "J", giving "ZJ". Only 26 such keys exist, so the next line removes
        ' any row an earlier run left under this key.
        Dim codigo As String = "Z" & Chr(65 + CInt(Numero()) Mod 26)
        Exec("DELETE FROM TIPO_RAPPEL WHERE Codigo = @p0", codigo)
        ' Four boxes are typed with the code as key. Desconto goes from "2" to "3,00", and the
        ' read-back expects the stored value's text with two decimals and a comma.
        Ciclo(Of Global.Brirobex.Tipos_Rappel)("TIPO_RAPPEL", {{"CodigoTextBox", codigo}, {"Limite_InfTextBox", "0"}, {"Limite_SupTextBox", "1000"}, {"DescontoTextBox", "2"}}, "DescontoTextBox", "3,00", "CódigoToolStripMenuItem", codigo)
    End Sub

    ''' <summary>A tier saved, then deleted with the navigator on the same screen: Gravar writes the deletion.</summary>
    <Fact>
    Public Sub TiposDeRappel_ApagaDepoisDeGravar()
        ' The prefix "Y" keeps these keys apart from the "Z" keys used by the round test above.
        ' The DELETE then clears any row left under the same key.
        Dim codigo As String = "Y" & Chr(65 + CInt(Numero()) Mod 26)
        Exec("DELETE FROM TIPO_RAPPEL WHERE Codigo = @p0", codigo)
        Using j As New Dialogos, frm As New Global.Brirobex.Tipos_Rappel
            Abre(frm)
            Clica(frm, "BindingNavigatorAddNewItem")
            Escreve(frm.CodigoTextBox, codigo)
            Escreve(frm.Limite_InfTextBox, "0")
            Escreve(frm.Limite_SupTextBox, "1000")
            Escreve(frm.DescontoTextBox, "2")
            Clica(frm, "TIPO_RAPPELBindingNavigatorSaveItem")
            ' The saved row must exist before the deletion, so the final count of 0 proves the
            ' deletion rather than an insert that never happened.
            Assert.Equal(1, CInt(Valor("SELECT COUNT(*) FROM TIPO_RAPPEL WHERE Codigo = @p0", codigo)))
            ' The row is picked on the same screen that just saved it, without reopening. Apagar
            ' then acts on the list as the save left it.
            VaiPara(frm.TIPO_RAPPELBindingSource, "Codigo", codigo)
            Clica(frm, "BindingNavigatorDeleteItem")
            ' The user can only click Gravar when it is on (Mono's PerformClick also clicks an item that is off).
            Assert.True(frm.TIPO_RAPPELBindingNavigatorSaveItem.Enabled)
            Clica(frm, "TIPO_RAPPELBindingNavigatorSaveItem")
            SemMensagens(j)
        End Using
        ' Checked after the form is disposed, on the table itself.
        Assert.Equal(0, CInt(Valor("SELECT COUNT(*) FROM TIPO_RAPPEL WHERE Codigo = @p0", codigo)))
    End Sub

    <Fact>
    Public Sub TiposDeMoeda_CriaAlteraProcuraEApaga()
        ' Two letters follow "Z". The first comes from n Mod 26. The second comes from (n \ 26)
        ' Mod 26, since \ binds tighter than Mod. If both calls gave 1234567, that is 9 and 47483
        ' Mod 26 = 7, giving "ZJH". Only 676 keys are possible, hence the DELETE before the round.
        Dim codigo As String = "Z" & Chr(65 + CInt(Numero()) Mod 26) & Chr(65 + CInt(Numero()) \ 26 Mod 26)
        Exec("DELETE FROM TIPO_MOEDA WHERE Codigo = @p0", codigo)
        ' Four boxes are typed with the code as key. The exchange rate is typed as "1,5" and
        ' changed to "1,250000". The read-back compares the stored value's text, which therefore
        ' carries six decimals.
        Ciclo(Of Global.Brirobex.Tipos_Moeda)("TIPO_MOEDA", {{"CodigoTextBox", codigo}, {"DescricaoTextBox", "Moeda " & codigo}, {"PaisTextBox", "Suíça"}, {"CambioTextBox", "1,5"}}, "CambioTextBox", "1,250000", "CódigoToolStripMenuItem", codigo)
    End Sub

    <Fact>
    Public Sub TiposDeIva_CriaAlteraProcuraEApaga()
        ' A new rate is saved inactive (one active rate is checked for); the row after it in the
        ' grid is inactive too, so that the save of the deletion (which checks the row then
        ' current) goes through.
        Dim codigo As String = "Z" & Chr(65 + CInt(Numero()) Mod 26) & "A"
        ' seguinte shares the first two characters and ends in "B", for example "ZJA" and "ZJB".
        Dim seguinte As String = codigo.Substring(0, 2) & "B"
        ' Both keys are cleared first, then the second rate is inserted inactive with rate 5. The
        ' two statements go as one batch with @p0 and @p1.
        Exec("DELETE FROM TIPOS_IVA WHERE Codigo IN (@p0, @p1); INSERT INTO TIPOS_IVA (Codigo, Descricao, Taxa, Activo) VALUES (@p1, 'Taxa seguinte', 5, 0)", codigo, seguinte)
        ' ActivoCheckBox is set to "False", so the new rate is saved inactive. The rate changes
        ' from "6" to "13,00", compared with the stored value's two-decimal text.
        Ciclo(Of Global.Brirobex.Tipos_IVA)("TIPOS_IVA", {{"CodigoTextBox", codigo}, {"DescricaoTextBox", "Taxa " & codigo}, {"TaxaTextBox", "6"}, {"ActivoCheckBox", "False"}}, "TaxaTextBox", "13,00", "CódigoToolStripMenuItem", codigo)
        ' The second rate is removed after the round. If Ciclo throws, the row stays until the
        ' next run clears it at the start.
        Exec("DELETE FROM TIPOS_IVA WHERE Codigo = @p0", seguinte)
    End Sub

    ''' <summary>
    ''' The round on a grid screen of a small table (TabelaSimples): Novo, the new row's cells typed,
    ''' Gravar; one cell changed, Gravar; Apagar, Gravar. Each step is read back from the table.
    ''' </summary>
    Private Shared Sub CicloGrelha(Of F As {Form, New})(ByVal tabela As String, ByVal valores As String(,), ByVal alterar As String, ByVal novoValor As String)
        ' Row 0 of valores is the key. The same name serves as the grid column in the cells and as
        ' the table column in the SQL.
        Dim colChave As String = valores(0, 0), chave As String = valores(0, 1)
        Using j As New Dialogos, frm As New F
            Abre(frm)
            ' The grid and the list are looked up by these fixed names, so every screen run
            ' through this round must have a TabelaDataGridView and a TabelaBindingSource.
            Dim grelha As DataGridView = Ctl(Of DataGridView)(frm, "TabelaDataGridView")
            Dim bs As BindingSource = Ctl(Of BindingSource)(frm, "TabelaBindingSource")
            Clica(frm, "BindingNavigatorAddNewItem")
            For i As Integer = 0 To valores.GetLength(0) - 1
                ' Values go straight into the cells of the row at bs.Position, which after Novo is
                ' the new row. Each cell is picked by column name.
                grelha.Rows(bs.Position).Cells(valores(i, 0)).Value = valores(i, 1)
            Next
            Clica(frm, "TabelaBindingNavigatorSaveItem")
            Assert.Equal(1, CInt(Valor("SELECT COUNT(*) FROM " & tabela & " WHERE " & colChave & " = @p0", chave)))

            VaiPara(bs, colChave, chave)
            ' The changed cell is written on the row VaiPara made current, with no double-click,
            ' since the grid itself is the editor.
            grelha.Rows(bs.Position).Cells(alterar).Value = novoValor
            Clica(frm, "TabelaBindingNavigatorSaveItem")
            ' As in Ciclo, changing the key column moves the key, so the read-back and the
            ' deletion use the new value.
            If alterar = colChave Then chave = novoValor
            ' alterar is read as a table column, so the changed grid column must carry its table
            ' column's name.
            Assert.Equal(novoValor, Valor("SELECT " & alterar & " FROM " & tabela & " WHERE " & colChave & " = @p0", chave).ToString())

            ' VaiPara runs again after the save, because the key may have changed and the list was
            ' rewritten. Apagar then removes the row just found.
            VaiPara(bs, colChave, chave)
            Clica(frm, "BindingNavigatorDeleteItem")
            Clica(frm, "TabelaBindingNavigatorSaveItem")
            SemMensagens(j)
            Assert.Equal(0, CInt(Valor("SELECT COUNT(*) FROM " & tabela & " WHERE " & colChave & " = @p0", chave)))
        End Using
    End Sub

    <Fact>
    Public Sub Bancos_CriaAlteraEApaga()
        Dim nome As String = "Banco " & Numero()
        ' Two cells are typed with the name as key. The edit fills SWIFT, a column not typed at
        ' creation.
        CicloGrelha(Of Global.Brirobex.Bancos)("BANCOS", {{"Nome", nome}, {"IBAN", "PT50000201231234567890154"}}, "SWIFT", "BCOMPTPL")
    End Sub

    <Fact>
    Public Sub Departamentos_CriaAlteraEApaga()
        Dim nome As String = "Departamento " & Numero()
        CicloGrelha(Of Global.Brirobex.Departamentos)("DEPARTAMENTOS", {{"Descricao", nome}}, "Descricao", nome & " B")
    End Sub

    <Fact>
    Public Sub Obras_CriaAlteraEApaga()
        Dim codigo As String = "OB" & Numero()
        ' The code is the key. Only the description changes, so the key stays the same throughout.
        CicloGrelha(Of Global.Brirobex.Obras)("OBRAS", {{"Codigo", codigo}, {"Descricao", "Obra " & codigo}}, "Descricao", "Obra da escola")
    End Sub

    <Fact>
    Public Sub CondicoesDePagamento_CriaAlteraEApaga()
        ' Same two-letter key as TiposDeMoeda, with the same DELETE before the round for keys left
        ' by earlier runs.
        Dim codigo As String = "Z" & Chr(65 + CInt(Numero()) Mod 26) & Chr(65 + CInt(Numero()) \ 26 Mod 26)
        Exec("DELETE FROM COND_PAGAMENTO WHERE Codigo = @p0", codigo)
        CicloGrelha(Of Global.Brirobex.Cond_Pagamento)("COND_PAGAMENTO", {{"Codigo", codigo}, {"Descricao", "60 dias"}}, "Descricao", "90 dias")
    End Sub

    <Fact>
    Public Sub UnidadesDeMedida_CriaAlteraEApaga()
        Dim nome As String = "Caixa " & Numero()
        CicloGrelha(Of Global.Brirobex.UMedida)("UMEDIDA", {{"Descricao", nome}}, "Descricao", nome & " grande")
    End Sub

    <Fact>
    Public Sub ModosDeCalculo_CriaAlteraEApaga()
        Dim nome As String = "Modo " & Numero()
        ' Two cells are typed with the description as key. The unit changes from "m2" to "ml".
        CicloGrelha(Of Global.Brirobex.Modos_Calculo)("MODO_CALCULO", {{"Descricao", nome}, {"Unid", "m2"}}, "Unid", "ml")
    End Sub

    <Fact>
    Public Sub TiposDeDescontos_CriaAlteraEApaga()
        ' A numeric key from 900000 to 999998. With 1234567, 1234567 Mod 99999 = 34579, giving
        ' "934579". Keys can repeat across runs, so any leftover row is deleted first.
        Dim codigo As String = (900000 + CInt(Numero()) Mod 99999).ToString()
        Exec("DELETE FROM TIPOS_DESCONTOS WHERE Codigo = @p0", codigo)
        CicloGrelha(Of Global.Brirobex.Tipos_Descontos)("TIPOS_DESCONTOS", {{"Codigo", codigo}, {"Descricao", "Desconto " & codigo}}, "Descricao", "Desconto de quantidade")
    End Sub

    <Fact>
    Public Sub InfoEmpresa_GravaOsDadosDaEmpresa()
        ' The current phone is kept, even when it is DBNull, and written back in Finally, so the
        ' EMPRESA row is left as it was found.
        Dim antes As Object = Valor("SELECT Telephone FROM EMPRESA")
        ' "21" plus the first seven characters of the number makes a nine-character phone. Numero
        ' must give at least seven characters.
        Dim telefone As String = "21" & Numero().Substring(0, 7)
        Try
            Using j As New Dialogos, frm As New Global.Brirobex.InfoEmpresa
                Abre(frm)
                ' The box is found by its Name among all the form's controls rather than through a
                ' field.
                Escreve(Todos(frm).First(Function(c) c.Name = "TelephoneTextBox"), telefone)
                Clica(frm, "EMPRESASaveItem")
                ' Unlike the other screens, a successful save here shows one message, and the test
                ' expects exactly that text.
                Assert.Equal({"Dados da empresa gravados!"}, j.Mensagens)
            End Using
            Assert.Equal(telefone, Valor("SELECT Telephone FROM EMPRESA"))
        Finally
            ' Like the read above, the UPDATE carries no WHERE, so the table is handled as a
            ' single row.
            Exec("UPDATE EMPRESA SET Telephone = @p0", antes)
        End Try
    End Sub

    <Fact>
    Public Sub Vendedores_CriaAlteraProcuraEApaga()
        Dim nome As String = "Vendedor " & Numero()
        ' Vendedores saves into FUNCIONARIOS. Both check boxes get "True", a commission is typed,
        ' and the edit changes the phone.
        Ciclo(Of Global.Brirobex.Vendedores)("FUNCIONARIOS", {{"NomeTextBox", nome}, {"VendedorCheckBox", "True"}, {"ActivoCheckBox", "True"}, {"Comissao_1TextBox", "2"}}, "TelefoneTextBox", "219999999", "NomeToolStripMenuItem", nome)
    End Sub

    <Fact>
    Public Sub Vendedores_NovoGuardaQuemOCriou()
        Dim nome As String = "Vendedor " & Numero()
        ' Abre returns the form it was given, so it can be opened inside the Using and disposed
        ' with it.
        Using j As New Dialogos, frm = Abre(New Global.Brirobex.Vendedores)
            Clica(frm, "BindingNavigatorAddNewItem")
            Escreve(frm.NomeTextBox, nome)
            Escreve(frm.ActivoCheckBox, "True")
            Escreve(frm.VendedorCheckBox, "True")
            Clica(frm, "FUNCIONARIOSBindingNavigatorSaveItem")
            SemMensagens(j)
        End Using
        ' Only the start of Criado_por is checked: "admin a " followed by whatever the screen
        ' appends.
        Assert.StartsWith("admin a ", CStr(Valor("SELECT Criado_por FROM FUNCIONARIOS WHERE Nome = @p0", nome)))
    End Sub

    ''' <summary>A search by rate left empty (the box cancelled) searches nothing and doesn't fail.</summary>
    <Fact>
    Public Sub ProcuraPorTaxaSemValor_NaoFalha()
        Using j As New Dialogos, frm = Abre(New Global.Brirobex.Tipos_IVA)
            ' The empty answer stands for an input box left empty. Each screen's search by rate
            ' must then end without any message box.
            j.Entradas.Enqueue("")
            Clica(frm, "TaxaToolStripMenuItem")
            SemMensagens(j)
        End Using
        Using j As New Dialogos, frm = Abre(New Global.Brirobex.Tipos_Rappel)
            j.Entradas.Enqueue("")
            ' On Tipos_Rappel the rate search item is DescontoToolStripMenuItem1, with the
            ' trailing 1.
            Clica(frm, "DescontoToolStripMenuItem1")
            SemMensagens(j)
        End Using
    End Sub

End Class

''' <summary>Customers (Clientes): create, find, edit and delete, and a wrong NIF refused.</summary>
Public Class ClientesTests

    Public Sub New()
        Prepara()
    End Sub

    ''' <summary>A valid Portuguese NIF (mod 11 check digit) that no customer has.</summary>
    Private Shared Function NovoNif() As String
        ' Loops until it finds a NIF no customer has. Each pass builds a new body from Numero.
        Do
            ' An eight-digit body starting with 2. The ninth digit is the check digit computed
            ' below.
            Dim corpo As String = "2" & Numero().Substring(0, 7)
            Dim soma As Integer = 0
            ' Weights run from 9 down to 2 over the eight digits. With body 21234567 the sum is
            ' 18+8+14+18+20+20+18+14 = 130.
            For i As Integer = 0 To 7
                soma += CInt(corpo(i).ToString()) * (9 - i)
            Next
            ' 130 Mod 11 = 9, so the check digit is 11 - 9 = 2 and the NIF is "212345672". A
            ' remainder of 0 or 1 gives the digit 0.
            Dim resto As Integer = soma Mod 11
            Dim nif As String = corpo & If(resto < 2, 0, 11 - resto).ToString()
            ' Spaces are stripped from stored NIFs before comparing, so a NIF kept with spaces
            ' still counts as taken.
            If CInt(Valor("SELECT COUNT(*) FROM CLIENTES WHERE REPLACE(NIF, ' ', '') = @p0", nif)) = 0 Then Return nif
        Loop
    End Function

    ''' <summary>A customer as the screen saves one, with a numeric code.</summary>
    Friend Shared Function NovoCliente() As String
        ' The number is both the manual code and part of the name, "Cliente " plus the code, which
        ' the name filter in Procura finds.
        Dim codigo As String = Numero()
        ' Inserts directly into the table with the columns a saved customer carries. Zona_Cliente
        ' takes the lowest zone code, which is NULL when ZONAS is empty. The NIF comes from
        ' NovoNif, so it passes the check digit and is unused.
        Exec("INSERT INTO CLIENTES (Nome_Cliente, Nome_Firma, Codigo_Manual, NIF, Morada, Localidade, Cod_Postal, Cidade, Pais, Email, Activo, Moeda, Zona_Cliente, Nacional, Estrangeiro, Email_Cobr_Diario, PagAtrasoBloqueiaDocs, ContratoSEPA, Pagamento, Tipo_IVA, Tipo_Cliente, RIsencaoCode, RIsencao) " &
             "VALUES (@p0, @p0, @p1, @p2, 'Rua Um', 'Lisboa', '1000-001', 'Lisboa', 'Portugal', 'cliente@example.com', 1, 'EUR', (SELECT MIN(Codigo) FROM ZONAS), 1, 0, 0, 0, 0, 'PP', 'NOR', 1, 'M17', ' ')",
             "Cliente " & codigo, codigo, NovoNif())
        Return codigo
    End Function

    Private Shared Function AbreClientes(Optional ByVal filho As Boolean = False) As Global.Brirobex.Clientes
        ' A zone must exist, because Grava picks the first item of the zone combo.
        If CInt(Valor("SELECT COUNT(*) FROM ZONAS")) = 0 Then Exec("INSERT INTO ZONAS (Descricao) VALUES ('Zona Centro')")
        ' With filho, the screen opens as Principal's MDI child through AbreFilho; otherwise it
        ' opens through Abre.
        Return If(filho, AbreFilho(New Global.Brirobex.Clientes), Abre(New Global.Brirobex.Clientes))
    End Function

    ''' <summary>Types the name in the grid's filter box over the Nome column and double-clicks the row found (edit mode).</summary>
    Private Shared Sub Procura(ByVal frm As Global.Brirobex.Clientes, ByVal nome As String)
        Dim grelha = frm.SuperGridControl1
        Dim vista = Todos(grelha).OfType(Of DataGridView)().First()
        ' The column index is found by name among the SuperGrid's primary columns and then used on
        ' the inner DataGridView and the filter boxes. All three must therefore keep the same
        ' column order.
        Dim coluna As Integer = Enumerable.Range(0, vista.ColumnCount).First(Function(i) grelha.PrimaryGrid.Columns(i).Name = "Nome_Cliente")
        Dim filtros = Todos(grelha).OfType(Of TextBox)().ToList()
        filtros(coluna).Text = nome
        Espera()
        ' The filter must leave exactly one row. Names built from Numero make that hold.
        Assert.Equal(1, vista.RowCount)
        ' The current cell is set before the double-click, so the row is current just as a user's
        ' click would make it.
        vista.CurrentCell = vista.Rows(0).Cells(coluna)
        ' The same reflective call as in Edita, on row 0 at the name column.
        GetType(DataGridView).GetMethod("OnCellDoubleClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(vista, New Object() {New DataGridViewCellEventArgs(coluna, 0)})
        Espera()
    End Sub

    ''' <summary>A new customer filled in and saved on the screen, named prefix and code: its code.</summary>
    Private Shared Function Grava(ByVal frm As Global.Brirobex.Clientes, ByVal nome As String, ByVal nif As String) As String
        Clica(frm, "BindingNavigatorAddNewItem")
        ' Read right after Novo: the code the screen proposes for the new record. That code then
        ' names the customer and finds it in the table.
        Dim codigo As String = frm.Codigo_ManualTextBox.Text
        Escreve(frm.Nome_ClienteTextBox, nome & codigo)
        Escreve(frm.NacionalRadioButton, "True")
        ' The NIF is set through Text directly rather than through Escreve.
        frm.NIFTextBox.Text = nif
        Escreve(frm.EmailTextBox, "vidraria@example.com")
        Escreve(frm.MoradaTextBox, "Rua da Fábrica, 1")
        Escreve(frm.Cod_PostalMaskedTextBox, "4000-123")
        Escreve(frm.LocalidadeTextBox, "Porto")
        ' Payment and VAT combos are chosen by their shown text, and the zone combo by index 0.
        Escolhe(frm.PagamentoComboBox, "Pronto Pagamento")
        Escolhe(frm.Tipo_IVAComboBox, "Taxa normal")
        Escolhe(frm.Zona_ClienteComboBox, 0)
        ' The exemption combo's items are DataRowViews. FindIndex gives the position of the row
        ' whose Codigo is "M17", or -1 when there is none.
        Escolhe(frm.RIsencaoComboBox, frm.RIsencaoComboBox.Items.Cast(Of DataRowView)().ToList().FindIndex(Function(i) i("Codigo").ToString() = "M17"))
        Clica(frm, "CLIENTESBindingNavigatorSaveItem")
        Return codigo
    End Function

    <Fact>
    Public Sub Clientes_CriaUmCliente()
        Dim nif As String = NovoNif()
        Using j As New Dialogos, frm = AbreClientes()
            Dim codigo As String = Grava(frm, "Vidraria ", nif)
            SemMensagens(j)
            ' The saved row is read back by the code the screen gave it. Only the listed columns
            ' are checked.
            Dim r = Linhas("SELECT Nome_Cliente, NIF, Email, Cod_Postal, Pais, Moeda, RIsencaoCode, Tipo_Cliente FROM CLIENTES WHERE Codigo_Manual = @p0", codigo).Rows
            Assert.Equal(1, r.Count)
            ' Tipo_Cliente is never typed, yet the screen's save must store 2.
            Assert.Equal(2, CInt(r(0)("Tipo_Cliente")))
            Assert.Equal("Vidraria " & codigo, r(0)("Nome_Cliente"))
            ' The stored NIF is compared with its spaces removed.
            Assert.Equal(nif, r(0)("NIF").ToString().Replace(" ", ""))
            Assert.Equal("4000-123", r(0)("Cod_Postal"))
            Assert.Equal("Portugal", r(0)("Pais"))
            Assert.Equal("EUR", r(0)("Moeda"))
            ' Opened again, the new customer's type is read without error.
            Procura(frm, "Vidraria " & codigo)
            SemMensagens(j)
        End Using
    End Sub

    ''' <summary>Two customers made one after the other in the screen, Principal's MDI child: both are stored, each with its name.</summary>
    <Fact>
    Public Sub Clientes_CriaDoisClientesNoMesmoEcra()
        Dim codigos As New List(Of String)
        Using j As New Dialogos, frm = AbreClientes(True)
            For Each nome In {"Primeira ", "Segunda "}
                ' Both records are made on the same screen instance, one Novo after the other. The
                ' assertion below checks that each code got its own name.
                codigos.Add(Grava(frm, nome, NovoNif()))
            Next
            SemMensagens(j)
        End Using
        ' Names are read back code by code, in order, and compared with the expected list.
        Assert.Equal({"Primeira " & codigos(0), "Segunda " & codigos(1)}, codigos.Select(Function(c) CStr(Valor("SELECT Nome_Cliente FROM CLIENTES WHERE Codigo_Manual = @p0", c))))
    End Sub

    <Fact>
    Public Sub Clientes_ProcuraEAlteraUmCliente()
        Dim codigo As String = NovoCliente()
        Using j As New Dialogos, frm = AbreClientes()
            Procura(frm, "Cliente " & codigo)
            ' Procura opens the customer in edit mode. The code box must then show that customer's
            ' code.
            Assert.Equal(codigo, frm.Codigo_ManualTextBox.Text)
            Escreve(frm.TelemovelTextBox, "912345678")
            Clica(frm, "CLIENTESBindingNavigatorSaveItem")
            SemMensagens(j)
        End Using
        ' Read after the form is disposed, directly from the table.
        Assert.Equal("912345678", Valor("SELECT Telemovel FROM CLIENTES WHERE Codigo_Manual = @p0", codigo))
    End Sub

    <Fact>
    Public Sub Clientes_ApagaUmClienteSemDocumentos()
        Dim codigo As String = NovoCliente()
        ' The answerer is given Yes for the confirmation matching this text. The assertion below
        ' checks it was the only message, ending in " ?".
        Using j As New Dialogos("Deseja apagar o cliente", DialogResult.Yes), frm = AbreClientes()
            Procura(frm, "Cliente " & codigo)
            Clica(frm, "ToolStripButton2")
            Clica(frm, "BindingNavigatorDeleteItem")
            Assert.Equal({"Deseja apagar o cliente ?"}, j.Mensagens)
        End Using
        Assert.Equal(0, CInt(Valor("SELECT COUNT(*) FROM CLIENTES WHERE Codigo_Manual = @p0", codigo)))
    End Sub

    ''' <summary>The table listing with every customer hidden by the grid's filter: the listing shows no customer.</summary>
    <Fact>
    Public Sub Clientes_TabelaSemClientesVisiveis()
        Dim codigo As String = NovoCliente()
        ' "Nenhum " plus the code matches no customer's name, so the filter leaves 0 rows.
        Dim folha As String = TabelaFiltrada("Nenhum " & codigo, 0)
        Assert.NotNull(folha)
        ' The listing must still be produced, not null, and must not name the customer.
        Assert.DoesNotContain("Cliente " & codigo, folha)
    End Sub

    ''' <summary>The customers' grid filtered by name to the rows expected, then its table listing, as the user asks for it.</summary>
    Private Function TabelaFiltrada(ByVal nome As String, ByVal linhas As Integer) As String
        Using j As New Dialogos, frm = AbreClientes()
            Dim grelha = frm.SuperGridControl1
            Dim vista = Todos(grelha).OfType(Of DataGridView)().First()
            Dim coluna As Integer = Enumerable.Range(0, vista.ColumnCount).First(Function(i) grelha.PrimaryGrid.Columns(i).Name = "Nome_Cliente")
            ' Same filter as in Procura: the filter box at the name column's index receives the
            ' text.
            Todos(grelha).OfType(Of TextBox)().ElementAt(coluna).Text = nome
            Espera()
            ' The row count after filtering must equal linhas. Callers pass 0 for a name nobody
            ' has and 1 for their own customer.
            Assert.Equal(linhas, vista.RowCount)
            Clica(frm, "TabelaToolStripMenuItem")
            SemMensagens(j)
            ' Relatorio returns the text of the report with this name that the menu produced. It
            ' is read before the answerer is disposed.
            Return j.Relatorio("ListagemClientesTabela")
        End Using
    End Function

    ''' <summary>A customer with credit left by a receipt and no documents: the table listing's balance counts the credit.</summary>
    <Fact>
    Public Sub Clientes_TabelaContaOCreditoDeClienteSemDocumentos()
        Dim codigo As String = NovoCliente()
        ' The receipt gives the customer a credit of 37.25 with no documents. Its code embeds the
        ' customer code, so it is unique to this test.
        Exec("INSERT INTO PAGAMENTO_AUTO_CLI_CB (Codigo, Cod_Cliente, Nome_Cliente, Data_Emissao, Credito, PaymentStatus) VALUES (@p0, @p1, @p2, GETDATE(), 37.25, 'N')", "RC T" & codigo & "/1", codigo, "Cliente " & codigo)
        Dim folha As String = TabelaFiltrada("Cliente " & codigo, 1)
        ' The balance must show as "-37,25", negative and with a comma. The whole sheet is passed
        ' as the failure message.
        Assert.True(folha.Contains("-37,25"), folha)
    End Sub

    <Fact>
    Public Sub Clientes_RecusaUmNovoClienteComNifInvalido()
        Using j As New Dialogos, frm = AbreClientes()
            Clica(frm, "BindingNavigatorAddNewItem")
            Dim codigo As String = frm.Codigo_ManualTextBox.Text
            Escreve(frm.Nome_ClienteTextBox, "Sem NIF " & codigo)
            Escreve(frm.NacionalRadioButton, "True")
            ' A five-digit NIF for a national customer. The save must stop with exactly one
            ' message and write no row.
            frm.NIFTextBox.Text = "12345"
            Clica(frm, "CLIENTESBindingNavigatorSaveItem")
            Assert.Equal({"NIF de cliente inválido!"}, j.Mensagens)
            Assert.Equal(0, CInt(Valor("SELECT COUNT(*) FROM CLIENTES WHERE Codigo_Manual = @p0", codigo)))
        End Using
    End Sub

End Class

''' <summary>Suppliers (Fornecedores): create, find, edit and delete.</summary>
Public Class FornecedoresTests

    Public Sub New()
        Prepara()
    End Sub

    ''' <summary>
    ''' Same role as NovoCliente: the code comes from Numero, the name is "Fornecedor " plus the
    ''' code, and the NIF and address are fixed.
    ''' </summary>
    Friend Shared Function NovoFornecedor() As String
        Dim codigo As String = Numero()
        Exec("INSERT INTO FORNECEDORES (Nome, Codigo_Manual, NIF, Morada, Localidade, Cod_Postal, Pais, Moeda, Activo, Nacional, Estrangeiro, Pagamento, Regime_IVA, RIsencaoCode, RIsencao) " &
             "VALUES (@p0, @p1, '509999990', 'Rua Dois', 'Braga', '4700-001', 'Portugal', 'EUR', 1, 1, 0, '30', 'NOR', 'M17', ' ')", "Fornecedor " & codigo, codigo)
        Return codigo
    End Function

    ''' <summary>The search box of the tool bar in its "name" mode, then a double-click on the row found (edit mode).</summary>
    Private Shared Sub Procura(ByVal frm As Global.Brirobex.Fornecedores, ByVal nome As String)
        ' The menu item puts the tool bar search into name mode before the text is typed.
        Clica(frm, "NomeClienteToolStripMenuItem")
        frm.ToolStripTextBox1.Text = nome
        Espera()
        ' The filter must leave exactly one supplier. Row 0, column 0 is then double-clicked to
        ' open it for editing.
        Assert.Equal(1, frm.FORNECEDORESBindingSource.Count)
        GetType(DataGridView).GetMethod("OnCellDoubleClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(frm.FORNECEDORESDataGridView, New Object() {New DataGridViewCellEventArgs(0, 0)})
        Espera()
    End Sub

    ''' <summary>A new supplier filled in and saved on the screen, named prefix and code: its code.</summary>
    Private Shared Function Grava(ByVal frm As Global.Brirobex.Fornecedores, ByVal nome As String) As String
        Clica(frm, "BindingNavigatorAddNewItem")
        Dim codigo As String = frm.Codigo_ManualTextBox.Text
        Escreve(frm.NomeTextBox, nome & codigo)
        Escreve(frm.NacionalRadioButton, "True")
        ' "50" plus seven characters of the number from position 1 gives nine characters. Numero
        ' must give at least eight.
        frm.NIFTextBox.Text = "50" & Numero().Substring(1, 7)
        Escreve(frm.MoradaTextBox, "Zona Industrial")
        Escreve(frm.Cod_PostalMaskedTextBox, "4700-123")
        Escreve(frm.LocalidadeTextBox, "Braga")
        Escolhe(frm.PagamentoComboBox, "30 dias")
        Escolhe(frm.Regime_IVAComboBox, "Taxa normal")
        Escolhe(frm.RIsencaoComboBox1, frm.RIsencaoComboBox1.Items.Cast(Of DataRowView)().ToList().FindIndex(Function(i) i("Codigo").ToString() = "M17"))
        Clica(frm, "FORNECEDORESBindingNavigatorSaveItem")
        Return codigo
    End Function

    <Fact>
    Public Sub Fornecedores_CriaUmFornecedor()
        Using j As New Dialogos, frm = Abre(New Global.Brirobex.Fornecedores)
            Dim codigo As String = Grava(frm, "Vidros do Norte ")
            SemMensagens(j)
            Dim r = Linhas("SELECT Nome, Pagamento, Regime_IVA, Cod_Postal, RIsencaoCode FROM FORNECEDORES WHERE Codigo_Manual = @p0", codigo).Rows
            Assert.Equal(1, r.Count)
            Assert.Equal("Vidros do Norte " & codigo, r(0)("Nome"))
            ' "30" and "NOR" are the codes stored for the combo choices "30 dias" and "Taxa
            ' normal".
            Assert.Equal("30", r(0)("Pagamento"))
            Assert.Equal("NOR", r(0)("Regime_IVA"))
            Assert.Equal("M17", r(0)("RIsencaoCode"))
        End Using
    End Sub

    ''' <summary>Two suppliers made one after the other in the screen, Principal's MDI child: both are stored, each with its name.</summary>
    <Fact>
    Public Sub Fornecedores_CriaDoisFornecedoresNoMesmoEcra()
        Dim codigos As New List(Of String)
        Using j As New Dialogos, frm = AbreFilho(New Global.Brirobex.Fornecedores)
            For Each nome In {"Primeiro ", "Segundo "}
                codigos.Add(Grava(frm, nome))
            Next
            SemMensagens(j)
        End Using
        Assert.Equal({"Primeiro " & codigos(0), "Segundo " & codigos(1)}, codigos.Select(Function(c) CStr(Valor("SELECT Nome FROM FORNECEDORES WHERE Codigo_Manual = @p0", c))))
    End Sub

    ''' <summary>A supplier without a code: a new supplier still gets the highest code plus one (NULL sorts last in DESC).</summary>
    <Fact>
    Public Sub Fornecedores_NovoCodigoComUmFornecedorSemCodigo()
        Dim nome As String = "Sem codigo " & Numero()
        ' A supplier without a code is added, so the code proposal must cope with a NULL among the
        ' codes.
        Exec("INSERT INTO FORNECEDORES (Nome, Codigo_Manual) VALUES (@p0, NULL)", nome)
        Try
            Using j As New Dialogos, frm = AbreFilho(New Global.Brirobex.Fornecedores)
                Clica(frm, "BindingNavigatorAddNewItem")
                SemMensagens(j)
                ' The expected code is the highest numeric code plus one. MAX ignores NULL, and
                ' the CAST needs every stored code to convert to INT.
                Assert.Equal(CLng(Valor("SELECT MAX(CAST(Codigo_Manual AS INT)) FROM FORNECEDORES")) + 1, CLng(frm.Codigo_ManualTextBox.Text))
                Clica(frm, "ToolStripButton2")
            End Using
        Finally
            ' Finally removes the codeless supplier by name even when an assertion fails.
            Exec("DELETE FROM FORNECEDORES WHERE Nome = @p0", nome)
        End Try
    End Sub

    <Fact>
    Public Sub Fornecedores_ProcuraEAlteraUmFornecedor()
        Dim codigo As String = NovoFornecedor()
        Using j As New Dialogos, frm = Abre(New Global.Brirobex.Fornecedores)
            Procura(frm, "Fornecedor " & codigo)
            Assert.Equal(codigo, frm.Codigo_ManualTextBox.Text)
            Escreve(frm.Telefone_1TextBox, "253000000")
            Clica(frm, "FORNECEDORESBindingNavigatorSaveItem")
            SemMensagens(j)
        End Using
        Assert.Equal("253000000", Valor("SELECT Telefone_1 FROM FORNECEDORES WHERE Codigo_Manual = @p0", codigo))
    End Sub

    <Fact>
    Public Sub Fornecedores_ApagaUmFornecedorSemDocumentos()
        Dim codigo As String = NovoFornecedor()
        Using j As New Dialogos("Deseja apagar o fornecedor", DialogResult.Yes), frm = Abre(New Global.Brirobex.Fornecedores)
            Procura(frm, "Fornecedor " & codigo)
            Clica(frm, "ToolStripButton2")
            Clica(frm, "BindingNavigatorDeleteItem")
            Assert.Equal({"Deseja apagar o fornecedor ?"}, j.Mensagens)
        End Using
        Assert.Equal(0, CInt(Valor("SELECT COUNT(*) FROM FORNECEDORES WHERE Codigo_Manual = @p0", codigo)))
    End Sub

End Class

''' <summary>
''' Products (Produtos): create, find, edit, delete, customer prices and composites, and a product
''' without a description refused. Produtos derives from plain Form, so it is opened as Principal
''' opens it (an MDI child of the main window) and each box is left after typing, as the user does.
''' </summary>
Public Class ProdutosTests

    Public Sub New()
        Prepara()
    End Sub

    ''' <summary>
    ''' Makes sure a category named Geral exists and returns that name, which products and combo
    ''' choices use.
    ''' </summary>
    Friend Shared Function Categoria() As String
        If CInt(Valor("SELECT COUNT(*) FROM CATEGORIAS WHERE Descricao = 'Geral'")) = 0 Then Exec("INSERT INTO CATEGORIAS (Descricao) VALUES ('Geral')")
        Return "Geral"
    End Function

    ''' <summary>A stocked product of the category Geral, VAT NOR.</summary>
    Friend Shared Function NovoProduto(Optional ByVal existencias As Decimal = 10D, Optional ByVal custo As Decimal = 5D) As String
        Dim codigo As String = "P" & Numero()
        ' The stock value goes to both stock columns through @p3. The code is "P" plus the number,
        ' and the description is "Vidro " plus the code.
        Exec("INSERT INTO PRODUTOS (Codigo, Descricao, Categoria, IVA, Tipo, TipoInventario, Visivel, Move_Stock, Composto, CInterno, Existencias, Existen_Dispon, Existen_Min, Existen_Encom, UM_Venda, UM_Compra) " &
             "VALUES (@p0, @p1, @p2, 'NOR', 'P', 'M', 1, 1, 0, 0, @p3, @p3, 1, 0, 1, 1)", codigo, "Vidro " & codigo, Categoria(), existencias)
        Return codigo
    End Function

    Private Shared Function AbreProdutos() As Global.Brirobex.Produtos
        Categoria()
        ' Adds an inventory type 'M' when the table is empty. NovoProduto gives its products that
        ' type.
        If CInt(Valor("SELECT COUNT(*) FROM TIPOS_PRODUTOS_INVENTARIO")) = 0 Then Exec("INSERT INTO TIPOS_PRODUTOS_INVENTARIO (Codigo, Descricao) VALUES ('M', 'Mercadorias')")
        ' Produtos is opened as Principal's MDI child.
        Return AbreFilho(New Global.Brirobex.Produtos)
    End Function

    ''' <summary>The quick search of the tool bar (by description), and a double-click on the product found (edit mode).</summary>
    Private Shared Sub Procura(ByVal frm As Global.Brirobex.Produtos, ByVal codigo As String)
        ' Text in the tool bar box filters the list. Espera lets the filter apply before the count
        ' is checked.
        frm.ToolStripTextBox1.Text = codigo
        Espera()
        ' If the product is not the only row, the failure message shows the filter, the row count
        ' and the inventory type picked.
        Assert.True(1 = frm.PRODUTOSBindingSource.Count, "filtro " & frm.PRODUTOSBindingSource.Filter & " linhas " & frm.PRODUTOSBindingSource.Count & " tipo " & CStr(frm.CmbTiposInventario.SelectedItem))
        ' Row 0 is double-clicked at column 1.
        GetType(DataGridView).GetMethod("OnCellDoubleClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(frm.PRODUTOSDataGridView, New Object() {New DataGridViewCellEventArgs(1, 0)})
        Espera()
    End Sub

    <Fact>
    Public Sub Produtos_CriaUmProduto()
        Dim codigo As String = "N" & Numero()
        Using j As New Dialogos, frm = AbreProdutos()
            Clica(frm, "BindingNavigatorAddNewItem")
            Escreve(frm.CodigoTextBox, codigo)
            Escreve(frm.DescricaoTextBox, "Espelho " & codigo)
            Escolhe(frm.CategoriaComboBox, "Geral")
            Escreve(frm.Existen_MinTextBox, "2")
            Clica(frm, "PRODUTOSBindingNavigatorSaveItem")
            SemMensagens(j)
            ' The form is closed explicitly before it is disposed.
            frm.Close()
        End Using
        Dim r = Linhas("SELECT Descricao, Categoria, Existen_Min FROM PRODUTOS WHERE Codigo = @p0", codigo).Rows
        Assert.Equal(1, r.Count)
        Assert.Equal("Espelho " & codigo, r(0)("Descricao"))
        Assert.Equal("Geral", r(0)("Categoria"))
        Assert.Equal(2D, CDec(r(0)("Existen_Min")))
    End Sub

    <Fact>
    Public Sub Produtos_ProcuraAlteraEApagaUmProduto()
        Dim codigo As String = NovoProduto()
        ' Yes is set in advance for the delete confirmation. Until then the edit must raise no
        ' message.
        Using j As New Dialogos("Deseja apagar este artigo", DialogResult.Yes), frm = AbreProdutos()
            Procura(frm, codigo)
            Assert.Equal(codigo, frm.CodigoTextBox.Text)
            Escreve(frm.NotasTextBox, "Vidro temperado")
            Clica(frm, "PRODUTOSBindingNavigatorSaveItem")
            SemMensagens(j)
            Assert.Equal("Vidro temperado", Valor("SELECT Notas FROM PRODUTOS WHERE Codigo = @p0", codigo))

            ' The product is searched and double-clicked again before ToolStripButton3 and
            ' btnApagarArtigo.
            Procura(frm, codigo)
            Clica(frm, "ToolStripButton3")
            Clica(frm, "btnApagarArtigo")
            ' The confirmation must be the only message of the whole test.
            Assert.Equal({"Deseja apagar este artigo?"}, j.Mensagens)
            frm.Close()
        End Using
        Assert.Equal(0, CInt(Valor("SELECT COUNT(*) FROM PRODUTOS WHERE Codigo = @p0", codigo)))
    End Sub

    <Fact>
    Public Sub Produtos_GravaPrecoDeClienteEComposto()
        Dim codigo As String = NovoProduto()
        Dim componente As String = NovoProduto()
        ' A customer is made first; its code is typed into the price row below.
        Dim cliente As String = ClientesTests.NovoCliente()
        Using j As New Dialogos("Deseja marcar como produto composto", DialogResult.Yes), frm = AbreProdutos()
            Procura(frm, codigo)
            Clica(frm, "ToolStripButton3")

            ' A customer's own price.
            Clica(frm, "ToolStripButton9")
            Escreve(frm.CodClienteTextBox, cliente)
            Escreve(frm.PrecoTextBox1, "12,5")
            ' ToolStripButton11 writes the price row. The table must then hold one row with the
            ' customer's code, the name from the customer record and 12.5.
            Clica(frm, "ToolStripButton11")
            Dim preco = Linhas("SELECT CodCliente, NomeCliente, Preco FROM PRODUTOS_CLIENTES WHERE CodProduto = @p0", codigo).Rows
            Assert.Equal(1, preco.Count)
            Assert.Equal(cliente, preco(0)("CodCliente").ToString())
            ' NomeCliente is never typed: it must come from the customer record.
            Assert.Equal("Cliente " & cliente, preco(0)("NomeCliente"))
            Assert.Equal(12.5D, CDec(preco(0)("Preco")))

            ' A component: the new row of the composites grid.
            Clica(frm, "ToolStripButton5")
            Dim grelha = frm.PRODUTOS_COMPOSTOSDataGridView
            Mostra(grelha)
            ' Cells are written on the row at the composites list's position, which is the row the
            ' click just added.
            grelha.Rows(frm.PRODUTOS_COMPOSTOSBindingSource.Position).Cells("CodComposto").Value = componente
            grelha.Rows(frm.PRODUTOS_COMPOSTOSBindingSource.Position).Cells("Quant").Value = 2
            Clica(frm, "ToolStripButton7")
            ' The confirmation text joins its two lines with vbLf then vbCr, in that order. Yes
            ' marks the product as composite, and the component row is saved.
            Assert.Equal({"Este produto não está marcado como produto composto." & vbLf & vbCr & "Deseja marcar como produto composto ?"}, j.Mensagens)
            frm.Close()
        End Using
        Dim composto = Linhas("SELECT CodComposto, Quantidade FROM PRODUTOS_COMPOSTOS WHERE CodProd = @p0", codigo).Rows
        Assert.Equal(1, composto.Count)
        Assert.Equal(componente, composto(0)("CodComposto"))
        Assert.Equal(2D, CDec(composto(0)("Quantidade")))
    End Sub

    <Fact>
    Public Sub Produtos_CopiaUmProdutoFeitoNoEcra()
        Dim codigo As String = "N" & Numero()
        Dim copia As String = "C" & Numero()
        Using j As New Dialogos, frm = AbreProdutos()
            ' Outros handles the CopiarArtigo dialog when it appears: it types the copy's code and
            ' clicks ButtonX1. It returns True only for that dialog.
            j.Outros = Function(f)
                           If Not TypeOf f Is Global.Brirobex.CopiarArtigo Then Return False
                           CType(f, Global.Brirobex.CopiarArtigo).TextBoxX1.Text = copia
                           CType(f, Global.Brirobex.CopiarArtigo).ButtonX1.PerformClick()
                           Return True
                       End Function
            Clica(frm, "BindingNavigatorAddNewItem")
            Escreve(frm.CodigoTextBox, codigo)
            Escreve(frm.DescricaoTextBox, "Vidro " & codigo)
            Escolhe(frm.CategoriaComboBox, "Geral")
            Clica(frm, "PRODUTOSBindingNavigatorSaveItem")
            ' The copy is requested right after the save, on the product just made.
            Clica(frm, "DuplicarArtigoToolStripMenuItem")
            SemMensagens(j)
            frm.Close()
        End Using
        ' The copy must carry the source's description and category, and the source must still
        ' exist under its own code.
        Dim r = Linhas("SELECT Descricao, Categoria, IVA FROM PRODUTOS WHERE Codigo = @p0", copia).Rows
        Assert.Equal(1, r.Count)
        Assert.Equal("Vidro " & codigo, r(0)("Descricao"))
        Assert.Equal("Geral", r(0)("Categoria"))
        ' The source product keeps its code.
        Assert.Equal(1, CInt(Valor("SELECT COUNT(*) FROM PRODUTOS WHERE Codigo = @p0", codigo)))
    End Sub

    <Fact>
    Public Sub Produtos_MostraOsPrecosDoArtigo()
        Dim codigo As String = NovoProduto()
        Dim cliente As String = ClientesTests.NovoCliente()
        ' Both statements run as one batch. SCOPE_IDENTITY gives the new price table's ID, cast to
        ' BIGINT for CLng.
        Dim tabela As Long = CLng(Valor("INSERT INTO TBPRECOS_CB (Descricao, Activa) VALUES ('Tabela ' + @p0, 1); SELECT CAST(SCOPE_IDENTITY() AS BIGINT)", codigo))
        Exec("INSERT INTO TBPRECOS_LN (Id_CB, CodProduto, Preco, Visivel) VALUES (@p0, @p1, 20, 1)", tabela, codigo)
        ' CodCliente gets the code as an integer, and NomeCliente gets the "Cliente " name.
        Exec("INSERT INTO PRODUTOS_CLIENTES (CodProduto, CodCliente, NomeCliente, Preco, Fixo) VALUES (@p0, @p1, @p2, 18, 0)", codigo, CInt(cliente), "Cliente " & cliente)
        Using j As New Dialogos, frm = AbreProdutos()
            Procura(frm, codigo)
            Clica(frm, "ToolStripButton3")
            ' Each row of the prices grid becomes "type table price", with the price formatted to
            ' two decimals.
            Dim precos = CType(frm.DgvPrecos.DataSource, DataTable).Rows.Cast(Of DataRow)().Select(Function(r) r("Tipo").ToString() & " " & r("Tabela").ToString() & " " & CDec(r("Preco")).ToString("0.00")).ToList()
            ' Type 0 is the price-table line. Type 1 is the customer price, whose Tabela text is
            ' the code, " .: " and the name.
            Assert.Equal({"0 Tabela " & codigo & " 20,00", "1 " & cliente & " .: Cliente " & cliente & " 18,00"}, precos)
            SemMensagens(j)
            frm.Close()
        End Using
    End Sub

    <Fact>
    Public Sub Produtos_NivelDeConsultaPodeFecharDepoisDoDuploClique()
        Dim codigo As String = NovoProduto()
        ' Prepara with a level text sets up a level 3 user. Finally calls Prepara() again so later
        ' tests run at the default level.
        Prepara("3 - Visualização")
        Try
            Using j As New Dialogos, frm = AbreProdutos()
                Procura(frm, codigo)
                ' After the double-click, the control box stays on for this level, so the form can
                ' be closed.
                Assert.True(frm.ControlBox)
                frm.Close()
            End Using
        Finally
            Prepara()
        End Try
    End Sub

    <Fact>
    Public Sub Produtos_ComponenteComCodigoInvalidoDevolveOFecho()
        Dim codigo As String = NovoProduto()
        Using j As New Dialogos("Deseja marcar como produto composto", DialogResult.Yes), frm = AbreProdutos()
            Procura(frm, codigo)
            Clica(frm, "ToolStripButton3")
            Clica(frm, "ToolStripButton5")
            ' While a component is being added, the control box is off.
            Assert.False(frm.ControlBox)
            Dim grelha = frm.PRODUTOS_COMPOSTOSDataGridView
            Mostra(grelha)
            ' "NAO" plus the number is a code no product has.
            grelha.Rows(frm.PRODUTOS_COMPOSTOSBindingSource.Position).Cells("CodComposto").Value = "NAO" & Numero()
            Clica(frm, "ToolStripButton7")
            ' Viu looks for the text among all messages shown. On failure, all messages are joined
            ' into the failure message.
            Assert.True(j.Viu("Código de produto composto inválido!"), String.Join(" | ", j.Mensagens))
            ' After the refusal the control box must be back on.
            Assert.True(frm.ControlBox)
            frm.Close()
        End Using
    End Sub

    ''' <summary>A product deleted by another user, then reached in the list: its read fails with a message, and no component is started.</summary>
    <Fact>
    Public Sub Produtos_ProdutoApagadoPorOutroNaoComecaUmComponente()
        Dim codigo As String = NovoProduto()
        Using j As New Dialogos("Deseja marcar como produto composto", DialogResult.Yes), frm = AbreProdutos()
            ' The product is deleted from the table after the screen has loaded its list.
            Exec("DELETE FROM PRODUTOS WHERE Codigo = @p0", codigo)
            ' The count is taken before the failed read, to show that the read adds no component
            ' row.
            Dim componentes As Integer = frm.PRODUTOS_COMPOSTOSBindingSource.Count
            frm.ToolStripTextBox1.Text = codigo
            Espera()
            ' The code box still shows the code that was reached.
            Assert.Equal(codigo, frm.CodigoTextBox.Text)
            Assert.Equal({"erro ao obter produto!"}, j.Mensagens)
            Assert.Equal(componentes, frm.PRODUTOS_COMPOSTOSBindingSource.Count)
            Assert.True(frm.ControlBox)
            frm.Close()
        End Using
    End Sub

    <Fact>
    Public Sub Produtos_RecusaUmProdutoSemDescricao()
        Dim codigo As String = "N" & Numero()
        Using j As New Dialogos, frm = AbreProdutos()
            Clica(frm, "BindingNavigatorAddNewItem")
            Escreve(frm.CodigoTextBox, codigo)
            Clica(frm, "PRODUTOSBindingNavigatorSaveItem")
            ' Exactly this message must appear, and no row may be saved.
            Assert.Equal({"Precisa de atribuir uma descrição ao produto!"}, j.Mensagens)
            Clica(frm, "ToolStripButton3")
            frm.Close()
        End Using
        Assert.Equal(0, CInt(Valor("SELECT COUNT(*) FROM PRODUTOS WHERE Codigo = @p0", codigo)))
    End Sub

End Class

''' <summary>Price tables (Tabelas_Precos): the prices of a table raised by a percentage.</summary>
Public Class TabelasDePrecosTests

    Public Sub New()
        Prepara()
    End Sub

    <Fact>
    Public Sub TabelasDePrecos_AumentaOsPrecosDaTabelaEmPercentagem()
        Dim codigo As String = ProdutosTests.NovoProduto()
        ' Two tables are set up: the one raised, and another with a line for the same product at
        ' 20, which must stay 20.
        Dim tabela As Long = CLng(Valor("INSERT INTO TBPRECOS_CB (Descricao, Activa) VALUES ('Tabela ' + @p0, 1); SELECT CAST(SCOPE_IDENTITY() AS BIGINT)", codigo))
        Dim linha As Long = CLng(Valor("INSERT INTO TBPRECOS_LN (Id_CB, CodProduto, Preco, Visivel) VALUES (@p0, @p1, 20, 1); SELECT CAST(SCOPE_IDENTITY() AS BIGINT)", tabela, codigo))
        Dim outra As Long = CLng(Valor("INSERT INTO TBPRECOS_CB (Descricao, Activa) VALUES ('Outra', 1); SELECT CAST(SCOPE_IDENTITY() AS BIGINT)"))
        Dim deOutra As Long = CLng(Valor("INSERT INTO TBPRECOS_LN (Id_CB, CodProduto, Preco, Visivel) VALUES (@p0, @p1, 20, 1); SELECT CAST(SCOPE_IDENTITY() AS BIGINT)", outra, codigo))
        Using j As New Dialogos("Vai aumentar os preços", DialogResult.Yes), frm = Abre(New Global.Brirobex.Tabelas_Precos)
            Dim bs = frm.TBPRECOS_CBBindingSource
            ' Find returns the index of the row with that ID. Setting the position selects the
            ' table, and Espera lets it load.
            bs.Position = bs.Find("ID", tabela)
            Espera()
            ' "10" is queued as the answer to the percentage input.
            j.Entradas.Enqueue("10")
            Clica(frm, "AumentarNoPreçoToolStripMenuItem")
            ' The confirmation names the table before the success message, and both must be the
            ' only messages.
            Assert.Equal({"Vai aumentar os preços da tabela Tabela " & codigo & "." & vbCrLf & "Deseja continuar ?", "Tabela de preços actualizada com sucesso!"}, j.Mensagens)
        End Using
        ' 20 raised by 10 percent is 20 × 1.10 = 22. The other table's line keeps 20, so only the
        ' selected table changes.
        Assert.Equal(22D, CDec(Valor("SELECT Preco FROM TBPRECOS_LN WHERE ID = @p0", linha)))
        Assert.Equal(20D, CDec(Valor("SELECT Preco FROM TBPRECOS_LN WHERE ID = @p0", deOutra)))
    End Sub

End Class

''' <summary>Users (Utilizadores) and access levels.</summary>
Public Class UtilizadoresTests

    Public Sub New()
        Prepara()
    End Sub

    <Fact>
    Public Sub Utilizadores_DaoLoginPasswordENivelAUmFuncionario()
        Dim nome As String = "Funcionário " & Numero()
        Dim login As String = "u" & Numero()
        ' The employee's ID comes from SCOPE_IDENTITY in the same batch.
        Dim codigo As Integer = CInt(Valor("INSERT INTO FUNCIONARIOS (Nome, Activo, Vendedor) VALUES (@p0, 1, 0); SELECT CAST(SCOPE_IDENTITY() AS INT)", nome))
        Using j As New Dialogos, frm = Abre(New Global.Brirobex.Utilizadores)
            ' The name is queued for the search-by-name input, which must leave exactly one
            ' employee.
            j.Entradas.Enqueue(nome)
            Clica(frm, "NomeToolStripMenuItem")
            Assert.Equal(1, frm.FUNCIONARIOSBindingSource.Count)
            ' A reflective double-click on row 0, column 0 opens the employee for editing.
            GetType(DataGridView).GetMethod("OnCellDoubleClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(frm.FUNCIONARIOSDataGridView, New Object() {New DataGridViewCellEventArgs(0, 0)})
            Escreve(frm.ApelidoTextBox, login)
            ' TextBox1 and TextBox2 take the password and its repeat. TextBox3 and TextBox4 take a
            ' second matching pair.
            Escreve(frm.TextBox1, "segredo1")
            Escreve(frm.TextBox2, "segredo1")
            Escreve(frm.TextBox3, "1234")
            Escreve(frm.TextBox4, "1234")
            ' The level is chosen by its shown text. The read-back expects Nivel 2 for "2 -
            ' Operador".
            Escolhe(frm.ComboBox1, "2 - Operador")
            Clica(frm, "FUNCIONARIOSBindingNavigatorSaveItem")
            SemMensagens(j)
        End Using
        Dim r = Linhas("SELECT Apelido, User_Pass, Nivel FROM FUNCIONARIOS WHERE Codigo = @p0", codigo).Rows
        Assert.Equal(login, r(0)("Apelido"))
        Assert.Equal(2, CInt(r(0)("Nivel")))
        ' The login screen compares the password so kept with what the user types.
        Assert.Equal(Global.Brirobex.Funcoes_Partilhadas.SimpleCrypt("segredo1"), r(0)("User_Pass"))
    End Sub

    <Fact>
    Public Sub Utilizadores_RecusaPasswordsDiferentes()
        Dim nome As String = "Funcionário " & Numero()
        Exec("INSERT INTO FUNCIONARIOS (Nome, Activo, Vendedor) VALUES (@p0, 1, 0)", nome)
        Using j As New Dialogos, frm = Abre(New Global.Brirobex.Utilizadores)
            j.Entradas.Enqueue(nome)
            Clica(frm, "NomeToolStripMenuItem")
            GetType(DataGridView).GetMethod("OnCellDoubleClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(frm.FUNCIONARIOSDataGridView, New Object() {New DataGridViewCellEventArgs(0, 0)})
            Escreve(frm.ApelidoTextBox, "u" & Numero())
            Escreve(frm.TextBox1, "segredo1")
            ' The repeat differs from the password. The save must stop with one message and leave
            ' Apelido NULL.
            Escreve(frm.TextBox2, "segredo2")
            Escolhe(frm.ComboBox1, "1 - Administrador")
            Clica(frm, "FUNCIONARIOSBindingNavigatorSaveItem")
            Assert.Equal({"As passwords introduzidas nao coincidem."}, j.Mensagens)
        End Using
        Assert.True(IsDBNull(Valor("SELECT Apelido FROM FUNCIONARIOS WHERE Nome = @p0", nome)))
    End Sub

    <Fact>
    Public Sub NivelDeConsulta_NaoPodeCriarGravarNemApagar()
        Prepara("3 - Visualização")
        Try
            Using j As New Dialogos, frm = Abre(New Global.Brirobex.Paises)
                ' For a level 3 user, Novo, Gravar and Apagar must all be off as soon as Países
                ' opens.
                Assert.False(frm.BindingNavigatorAddNewItem.Enabled)
                Assert.False(frm.PAISESBindingNavigatorSaveItem.Enabled)
                Assert.False(frm.BindingNavigatorDeleteItem.Enabled)
            End Using
            Using j As New Dialogos, frm = Abre(New Global.Brirobex.Clientes)
                Assert.False(frm.BindingNavigatorAddNewItem.Enabled)
                Assert.False(frm.CLIENTESBindingNavigatorSaveItem.Enabled)
            End Using
        Finally
            Prepara()
        End Try
    End Sub

    <Fact>
    Public Sub NivelDeConsulta_AoCancelarUmVendedorNaoPodeCriar()
        Prepara("3 - Visualização")
        Try
            Using j As New Dialogos, frm = Abre(New Global.Brirobex.Vendedores)
                ' DuploClique acts on row 0, cell 0, so at least one seller must be listed.
                DuploClique(frm.FUNCIONARIOSDataGridView1, frm.FUNCIONARIOSDataGridView1.Rows(0).Cells(0))
                Clica(frm, "ToolStripButton2")
                Assert.False(frm.BindingNavigatorAddNewItem.Enabled)
            End Using
        Finally
            Prepara()
        End Try
    End Sub

End Class

''' <summary>Settings (Configuracoes), behind the settings code asked by ConfsPass.</summary>
Public Class ConfiguracoesTests

    Public Sub New()
        Prepara()
    End Sub

    ''' <summary>The settings code dialog, as Principal's button shows it: the code typed and OK.</summary>
    Private Shared Function PedeCodigo(ByVal codigo As String) As DialogResult
        ' The answerer and the dialog are both disposed after ShowDialog returns.
        Using j As New Dialogos, dlg As New Global.Brirobex.ConfsPass
            ' Outros acts only on this dialog: it types the code and clicks Button2. With the
            ' right code the dialog returns OK.
            j.Outros = Function(f)
                           If f IsNot dlg Then Return False
                           dlg.TextBox1.Text = codigo
                           dlg.Button2.PerformClick()
                           Return True
                       End Function
            Return dlg.ShowDialog()
        End Using
    End Function

    <Fact>
    Public Sub Configuracoes_GravaAsConfiguracoesDepoisDoCodigo()
        Dim antes As Object = Valor("SELECT EMAILNOTIFICAR FROM CONFIGURACOES")
        Dim email As String = "avisos" & Numero() & "@example.com"
        Try
            ' "confs" must be accepted before the settings screen is opened.
            Assert.Equal(DialogResult.OK, PedeCodigo("confs"))
            Using j As New Dialogos, frm = Abre(New Global.Brirobex.Configuracoes)
                Escreve(frm.EMAILNOTIFICARTextBox, email)
                ' chkMemPrice is checked below through MySettings rather than through the table.
                Escreve(frm.chkMemPrice, "True")
                Clica(frm, "ABRVDOCSBindingNavigatorSaveItem")
                Assert.Equal({"Alterações gravadas com sucesso."}, j.Mensagens)
            End Using
            Assert.Equal(email, Valor("SELECT EMAILNOTIFICAR FROM CONFIGURACOES"))
            Assert.True(Global.Brirobex.My.MySettings.Default.MemLastPrice)
        Finally
            ' Both the e-mail and the setting are put back even when an assertion fails.
            Exec("UPDATE CONFIGURACOES SET EMAILNOTIFICAR = @p0", antes)
            Global.Brirobex.My.MySettings.Default.MemLastPrice = False
        End Try
    End Sub

    <Fact>
    Public Sub Configuracoes_MudaOCodigoDasConfiguracoes()
        Dim antes As Object = Valor("SELECT PASSCONFS FROM CONFIGURACOES")
        Try
            Using j As New Dialogos, frm = Abre(New Global.Brirobex.Configuracoes)
                ' CheckBox5 is ticked, the current code goes in TextBox7 and a new one in
                ' TextBox3. The save under ToolStripButton9 must report success, and the new code
                ' must then open the dialog.
                Escreve(frm.CheckBox5, "True")
                Escreve(frm.TextBox7, "confs")
                Escreve(frm.TextBox3, "novo" & Numero().Substring(0, 3))
                ' The new code is read back from the box, as the box holds it.
                Dim novo As String = frm.TextBox3.Text
                Clica(frm, "ToolStripButton9")
                Assert.Equal({"Alterações gravadas com sucesso!"}, j.Mensagens)
                Assert.Equal(DialogResult.OK, PedeCodigo(novo))
            End Using
            Using j As New Dialogos
                ' The old code is now refused. Three refusals close the dialog with Cancel, and
                ' the test expects three messages.
                Assert.Equal(DialogResult.Cancel, PedeCodigoErrado())
                Assert.Equal(3, j.Mensagens.Count)
            End Using
        Finally
            ' The previous code is restored even on failure.
            Exec("UPDATE CONFIGURACOES SET PASSCONFS = @p0", antes)
        End Try
    End Sub

    ''' <summary>The old code, refused three times: the dialog closes with Cancel.</summary>
    Private Shared Function PedeCodigoErrado() As DialogResult
        Using dlg As New Global.Brirobex.ConfsPass
            ' This answerer is made outside a Using and disposed in Finally after ShowDialog, so
            ' it stays alive for the whole modal run.
            Dim j As New Dialogos
            j.Outros = Function(f)
                           If f IsNot dlg Then Return False
                           For i As Integer = 1 To 3
                               ' Stops once the dialog has closed or been disposed, so no text is
                               ' set on a closed form.
                               If dlg.IsDisposed OrElse Not dlg.Visible Then Exit For
                               dlg.TextBox1.Text = "confs"
                               dlg.Button2.PerformClick()
                           Next
                           Return True
                       End Function
            Try
                Return dlg.ShowDialog()
            Finally
                j.Dispose()
            End Try
        End Using
    End Function

End Class

''' <summary>Document series (FrmSerial): saved, and communicated to the tax authority (TorviDex, to the AT stand-in).</summary>
Public Class SeriesTests

    Public Sub New()
        Prepara()
    End Sub

    ''' <summary>A series screen as FrmSerials opens it (modal), worked by <paramref name="trabalho"/> once it has loaded.</summary>
    Private Shared Sub Serie(ByVal id As Integer, ByVal j As Dialogos, ByVal trabalho As Action(Of Global.Brirobex.FrmSerial))
        ' id 0 opens a new series; any other id opens that series.
        Using frm As New Global.Brirobex.FrmSerial(id)
            ' The work runs after the answerer's tick (Mono raises no tick inside its own handler), so
            ' that the answerer also answers the boxes the work opens.
            j.Outros = Function(f)
                           ' Only this form starts the work. Returning True marks it as handled.
                           If f IsNot frm Then Return False
                           frm.BeginInvoke(New Action(Sub()
                                                          trabalho(frm)
                                                          ' Closing after the work lets ShowDialog return. A
                                                          ' form the work already closed is left alone.
                                                          If Not frm.IsDisposed AndAlso frm.Visible Then frm.Close()
                                                      End Sub))
                           Return True
                       End Function
            frm.ShowDialog()
        End Using
    End Sub

    Private Shared Function NovaSerie(ByVal codigo As String) As Integer
        Using j As New Dialogos
            Serie(0, j, Sub(frm)
                            frm.TxtSerialCode.Text = codigo
                            frm.TxtSerialDescription.Text = "Série de teste " & codigo
                            ' The tax authority takes a series that starts between today and a year ahead.
                            frm.DtpSerialBeginDate.Value = Date.Today
                            ' The save writes the series and its document types, which the tests
                            ' read back from Serial and SerialDocType.
                            frm.BtnSave.PerformClick()
                        End Sub)
            SemMensagens(j)
        End Using
        ' The ID is found by code, so each test's series code must be unique.
        Return CInt(Valor("SELECT ID FROM Serial WHERE Code = @p0", codigo))
    End Function

    <Fact>
    Public Sub Series_GravaUmaSerieComOsTiposDeDocumento()
        ' "T" plus the number without its first character keeps the code as long as the number.
        Dim codigo As String = "T" & Numero().Substring(1)
        Dim id As Integer = NovaSerie(codigo)
        Dim r = Linhas("SELECT Description, Type, Period, IsActive FROM Serial WHERE ID = @p0", id).Rows
        Assert.Equal("Série de teste " & codigo, r(0)("Description"))
        ' The save must create one FT document type coded "FT@" plus the series code.
        Dim ft = Linhas("SELECT Code, ATDocTypeCode, Start, Counter FROM SerialDocType WHERE SerialID = @p0 AND DocTypeCode = 'FT'", id).Rows
        Assert.Equal(1, ft.Count)
        Assert.Equal("FT@" & codigo, ft(0)("Code"))
        Assert.Equal("FT", ft(0)("ATDocTypeCode"))
    End Sub

    <Fact>
    Public Sub Series_ComunicaASerieDasFaturasAAT()
        Dim codigo As String = "A" & Numero().Substring(1)
        Dim id As Integer = NovaSerie(codigo)
        ' Yes is given for both confirmations: the one named here and the one added by Responde.
        Using j As New Dialogos("Tem a certeza que deseja comunicar", DialogResult.Yes)
            j.Responde("Confirma o registo da série", DialogResult.Yes)
            Serie(id, j, Sub(frm)
                             ' The document types are split over two grids, each with its menu.
                             For Each n As Integer In {1, 2}
                                 Dim grelha = Ctl(Of DataGridView)(frm, "DgvSerialDocType" & n)
                                 Dim coluna As String = "DgcSerialDocTypeDocTypeCode" & n
                                 ' FirstOrDefault returns Nothing when a grid holds no FT row, and
                                 ' that grid is skipped.
                                 Dim linha = grelha.Rows.Cast(Of DataGridViewRow)().FirstOrDefault(Function(l) CStr(l.Cells(coluna).Value) = "FT")
                                 If linha Is Nothing Then Continue For
                                 grelha.ClearSelection()
                                 ' The current cell and the selection are set as a user's click
                                 ' would leave them before the menu is used.
                                 grelha.CurrentCell = linha.Cells(coluna)
                                 linha.Cells(coluna).Selected = True
                                 Ctl(Of ToolStripItem)(frm, "MnuComunicate" & n).PerformClick()
                                 ' Espera(500) gives the communication time to complete before the
                                 ' next grid.
                                 Espera(500)
                             Next
                         End Sub)
            ' The first message must be the confirmation naming FT. The list of all messages is
            ' the failure message.
            Assert.True(j.Mensagens.Count >= 1 AndAlso j.Mensagens(0).Contains("Tem a certeza que deseja comunicar à AT a série para o tipo de documento FT(FT)?"), String.Join(" | ", j.Mensagens))
            Assert.True(j.Viu("comunicada com sucesso"), String.Join(" | ", j.Mensagens))
        End Using
        Dim atcud = Valor("SELECT ATCode FROM SerialDocType WHERE SerialID = @p0 AND DocTypeCode = 'FT'", id)
        ' After the communication, the ATCode stored for FT must be filled.
        Assert.False(String.IsNullOrWhiteSpace(CStr(atcud)))
    End Sub

End Class

End Namespace

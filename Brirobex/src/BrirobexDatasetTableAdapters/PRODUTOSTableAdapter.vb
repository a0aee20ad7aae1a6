' Reads and writes rows of the SQL Server PRODUTOS table for the typed BrirobexDataset, using one
' SqlDataAdapter and a fixed array of 31 SQL text commands. The connection, the command array and
' the adapter are each created lazily the first time they are read. The Connection and Transaction
' setters push their value onto every command, so all queries share one connection and, when one
' is set, one transaction. Each public Fill method picks a command by its array index, binds the
' caller's arguments to that command's parameters by position, optionally clears the target table,
' and lets the adapter load the result. The Update overloads pass changed rows to the same
' adapter, which writes them back through its insert, update and delete commands.
Option Strict Off
Option Explicit On

Namespace BrirobexDatasetTableAdapters
    
    Partial Public Class PRODUTOSTableAdapter
        Inherits Global.System.ComponentModel.Component
        
        ''' <summary>
        ''' The single SqlConnection shared by every command. It stays Nothing until the Connection
        ''' getter first builds it from application settings, or until a caller assigns one through
        ''' the Connection setter.
        ''' </summary>
        Private _connection As Global.System.Data.SqlClient.SqlConnection

        ''' <summary>
        ''' Holds 31 text commands at indexes 0 to 30, all built together the first time
        ''' CommandCollection is read. The Fill methods choose an entry by index, so reordering the
        ''' entries in InitCommandCollection changes which query each Fill method runs.
        ''' </summary>
        Private _commandCollection() As Global.System.Data.SqlClient.SqlCommand

        ''' <summary>
        ''' Runs whichever command FillWith installs as its SelectCommand, and also performs the
        ''' Update overloads. It is declared WithEvents, so methods of this class can handle its
        ''' events with a Handles clause. It is created the first time Adapter is read.
        ''' </summary>
        Private WithEvents _adapter As Global.System.Data.SqlClient.SqlDataAdapter

        ''' <summary>
        ''' The transaction last assigned through the Transaction property; Nothing means the
        ''' commands run without one. The getter only returns this field, and the setter is what
        ''' copies the value onto the commands.
        ''' </summary>
        Private _transaction As Global.System.Data.SqlClient.SqlTransaction

        ''' <summary>
        ''' Backing store for ClearBeforeFill. The constructor sets it to True, and FillWith reads
        ''' it before each load.
        ''' </summary>
        Private _clearBeforeFill As Boolean

        ''' <summary>
        ''' The constructor does no database work; the connection, the commands and the adapter are
        ''' all created later, when first used.
        ''' </summary>
        Public Sub New()
            MyBase.New
            ' Clearing is on by default, so each Fill call leaves the table holding only that
            ' query's rows. For example, calling FillByCodigo after Fill leaves only the code
            ' matches, not both result sets.
            Me.ClearBeforeFill = true
        End Sub

        ''' <summary>
        ''' Lazy getter: the first read calls InitAdapter, and later reads return the same instance.
        ''' Every Fill and Update call therefore shares one adapter and one SelectCommand slot,
        ''' which FillWith overwrites on each call.
        ''' </summary>
        Protected Friend ReadOnly Property Adapter() As Global.System.Data.SqlClient.SqlDataAdapter
            Get
                If (Me._adapter Is Nothing) Then
                    Me.InitAdapter
                End If
                Return Me._adapter
            End Get
        End Property

        ''' <summary>
        ''' The getter builds the connection from application settings on first read. The setter
        ''' points every existing command, both the adapter's and the collection's, at the given
        ''' connection.
        ''' </summary>
        Friend Property Connection() As Global.System.Data.SqlClient.SqlConnection
            Get
                If (Me._connection Is Nothing) Then
                    Me.InitConnection
                End If
                Return Me._connection
            End Get
            Set
                ' The field is set before any command is touched. Reading CommandCollection below
                ' may build the commands at this moment, and InitCommandCollection reads the
                ' Connection getter. That getter then returns the new value instead of creating a
                ' connection from settings.
                Me._connection = value
                ' Reading Me.Adapter here creates the adapter if needed, so its insert, delete and
                ' update commands exist before they are re-pointed. Any of the three that is
                ' Nothing is skipped.
                If (Not (Me.Adapter.InsertCommand) Is Nothing) Then
                    Me.Adapter.InsertCommand.Connection = value
                End If
                If (Not (Me.Adapter.DeleteCommand) Is Nothing) Then
                    Me.Adapter.DeleteCommand.Connection = value
                End If
                If (Not (Me.Adapter.UpdateCommand) Is Nothing) Then
                    Me.Adapter.UpdateCommand.Connection = value
                End If
                ' Walks every entry of the collection. The SelectCommand that FillWith installs is
                ' always one of these entries, so it needs no separate assignment.
                Dim i As Integer = 0
                Do While (i < Me.CommandCollection.Length)
                    If (Not (Me.CommandCollection(i)) Is Nothing) Then
                        CType(Me.CommandCollection(i),Global.System.Data.SqlClient.SqlCommand).Connection = value
                    End If
                    i = (i + 1)
                Loop
            End Set
        End Property

        ''' <summary>
        ''' Binds all commands to one SqlTransaction, so a series of Fill and Update calls can
        ''' commit or roll back together. SqlClient refuses to run a command on a connection that
        ''' has a pending local transaction unless the command's own Transaction is set, so every
        ''' command must receive it. Assigning Nothing clears it from all of them.
        ''' </summary>
        Friend Property Transaction() As Global.System.Data.SqlClient.SqlTransaction
            Get
                Return Me._transaction
            End Get
            Set
                Me._transaction = value
                Dim i As Integer = 0
                ' This loop has no Nothing check; it relies on InitCommandCollection having filled
                ' all 31 slots.
                Do While (i < Me.CommandCollection.Length)
                    Me.CommandCollection(i).Transaction = Me._transaction
                    i = (i + 1)
                Loop
                ' The adapter's delete, insert and update commands are kept in step with the query
                ' commands, so an Update call made inside the transaction also runs under it. Each
                ' of the three is touched only when present.
                If ((Not (Me.Adapter) Is Nothing)  _
                            AndAlso (Not (Me.Adapter.DeleteCommand) Is Nothing)) Then
                    Me.Adapter.DeleteCommand.Transaction = Me._transaction
                End If
                If ((Not (Me.Adapter) Is Nothing)  _
                            AndAlso (Not (Me.Adapter.InsertCommand) Is Nothing)) Then
                    Me.Adapter.InsertCommand.Transaction = Me._transaction
                End If
                If ((Not (Me.Adapter) Is Nothing)  _
                            AndAlso (Not (Me.Adapter.UpdateCommand) Is Nothing)) Then
                    Me.Adapter.UpdateCommand.Transaction = Me._transaction
                End If
            End Set
        End Property

        ''' <summary>
        ''' The first read builds all 31 commands at once. Both property setters read this property,
        ''' so assigning Connection or Transaction before any Fill call also triggers the
        ''' construction.
        ''' </summary>
        Protected ReadOnly Property CommandCollection() As Global.System.Data.SqlClient.SqlCommand()
            Get
                If (Me._commandCollection Is Nothing) Then
                    Me.InitCommandCollection
                End If
                Return Me._commandCollection
            End Get
        End Property

        ''' <summary>
        ''' When True, the default set by the constructor, FillWith empties the table before
        ''' loading. When False, the adapter adds the new rows to those already present, or
        ''' refreshes matching rows if the table defines a primary key.
        ''' </summary>
        Public Property ClearBeforeFill() As Boolean
            Get
                Return Me._clearBeforeFill
            End Get
            Set
                Me._clearBeforeFill = value
            End Set
        End Property

        ''' <summary>
        ''' Builds the fixed array of query and update commands. Each command takes the current
        ''' Connection, which creates one from settings if none has been assigned yet. Parameters
        ''' are added in the order in which FillWith binds values, so a caller's argument reaches a
        ''' parameter by position, not by name. A parameter's source column and row version matter
        ''' only when the adapter runs the command against DataRows.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Private Sub InitCommandCollection()
            ' A VB array with upper bound 30 has 31 elements, indexes 0 through 30, and every slot
            ' is filled below.
            Me._commandCollection = New Global.System.Data.SqlClient.SqlCommand(30) {}
            Me._commandCollection(0) = New Global.System.Data.SqlClient.SqlCommand()
            Me._commandCollection(0).Connection = Me.Connection
            ' Default query: visible products sorted by Codigo, plus a computed HasStock column.
            ' For example, Existencias 5 gives 1, while 0, a negative value or NULL gives 0,
            ' because the comparison is not true for NULL. Existencias itself is not selected.
            Me._commandCollection(0).CommandText = "SELECT Cod_Auto, Codigo, Descricao, Categoria, Tipo_Prod_1, Tipo_Prod_2, Tipo_Pro"& _ 
                "d_3, Tipo_Prod_4, Tipo_Prod_5, Tipo_Prod_6, Peso, Cor, Espessura, Recorte_X1, Rec"& _ 
                "orte_Y1, Recorte_X2, Recorte_Y2, Distancia_Min, Molatura, Transv_X, Transv_Y, De"& _ 
                "sperdicio_X, Desperdicio_Y, Rec_Aut_Form, Ang_Rec_Aut, Armazem, Cavalete, Med_X,"& _ 
                " Med_Y, Transv_XY, Desperdicio, Notas, UM_Compra, UM_Venda, IVA, Fornecedor, Ref_"& _ 
                "Forn, Pelicula, Espessura2, Camara, Pelicula2, Espessura3, Existen_Encom, Existen"& _ 
                "_Min, CBarras, Modificado, TpPeca, GrupoContab, Move_Stock, Prioritario, Tipo, Qu"& _ 
                "ant_Etiq_Print, SubCategoria, QtCaixa, TpTemperado, TpArtigo, Visivel, Composto,"& _ 
                " CInterno, TipoInventario, FichaTecnica, CASE WHEN Existencias > 0 THEN 1 ELSE 0 "& _ 
                "END AS HasStock FROM PRODUTOS WHERE Visivel = 1 ORDER BY Codigo"
            Me._commandCollection(0).CommandType = Global.System.Data.CommandType.Text
            Me._commandCollection(1) = New Global.System.Data.SqlClient.SqlCommand()
            Me._commandCollection(1).Connection = Me.Connection
            ' Sets Existencias to @Quantidade on every row whose CBarras equals the given barcode.
            ' If no row has that barcode, nothing changes and zero rows are affected. The CR LF
            ' pairs inside the text are plain whitespace to SQL Server.
            Me._commandCollection(1).CommandText = "UPDATE       dbo.PRODUTOS"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"SET                Existencias = @Quanti"& _ 
                "dade"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"WHERE        (CBarras = @Cbarras); "
            Me._commandCollection(1).CommandType = Global.System.Data.CommandType.Text
            Me._commandCollection(1).Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@Quantidade", Global.System.Data.SqlDbType.Int, 4, Global.System.Data.ParameterDirection.Input, 0, 0, "Existencias", Global.System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
            ' When the adapter runs this command against a row, the barcode comes from the row's
            ' original version and the stock from its current version. A row whose CBarras was
            ' just edited is therefore matched by its old barcode.
            Me._commandCollection(1).Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@Cbarras", Global.System.Data.SqlDbType.VarChar, 50, Global.System.Data.ParameterDirection.Input, 0, 0, "CBarras", Global.System.Data.DataRowVersion.Original, false, Nothing, "", "", ""))
            Me._commandCollection(2) = New Global.System.Data.SqlClient.SqlCommand()
            Me._commandCollection(2).Connection = Me.Connection
            ' Returns the same visible rows as the default query, sorted by Categoria and then
            ' Codigo, with no HasStock column. FillbyActualizaStocks loads this query.
            Me._commandCollection(2).CommandText = "SELECT Ang_Rec_Aut, Armazem, CBarras, CInterno, Camara, Categoria, Cavalete, Cod_"& _ 
                "Auto, Codigo, Composto, Cor, Descricao, Desperdicio, Desperdicio_X, Desperdicio_"& _ 
                "Y, Distancia_Min, Espessura, Espessura2, Espessura3, Existen_Encom, Existen_Min,"& _ 
                " FichaTecnica, Fornecedor, GrupoContab, IVA, Med_X, Med_Y, Modificado, Molatura, "& _ 
                "Move_Stock, Notas, Pelicula, Pelicula2, Peso, Prioritario, QtCaixa, Quant_Etiq_P"& _ 
                "rint, Rec_Aut_Form, Recorte_X1, Recorte_X2, Recorte_Y1, Recorte_Y2, Ref_Forn, Su"& _ 
                "bCategoria, Tipo, TipoInventario, Tipo_Prod_1, Tipo_Prod_2, Tipo_Prod_3, Tipo_Pr"& _ 
                "od_4, Tipo_Prod_5, Tipo_Prod_6, TpArtigo, TpPeca, TpTemperado, Transv_X, Transv_"& _ 
                "XY, Transv_Y, UM_Compra, UM_Venda, Visivel FROM PRODUTOS WHERE (Visivel = 1) ORD"& _ 
                "ER BY Categoria, Codigo"
            Me._commandCollection(2).CommandType = Global.System.Data.CommandType.Text
            Me._commandCollection(3) = New Global.System.Data.SqlClient.SqlCommand()
            Me._commandCollection(3).Connection = Me.Connection
            ' Categoria is matched with LIKE, so the caller supplies any wildcards. For example,
            ' "VID%" matches every category starting with VID, while "VID" matches only that exact
            ' text. A Nothing argument becomes DBNull in FillWith, and LIKE NULL matches no row.
            Me._commandCollection(3).CommandText = "SELECT Ang_Rec_Aut, Armazem, CBarras, CInterno, Camara, Categoria, Cavalete, Cod_"& _ 
                "Auto, Codigo, Composto, Cor, Descricao, Desperdicio, Desperdicio_X, Desperdicio_"& _ 
                "Y, Distancia_Min, Espessura, Espessura2, Espessura3, Existen_Encom, Existen_Min,"& _ 
                " FichaTecnica, Fornecedor, GrupoContab, IVA, Med_X, Med_Y, Modificado, Molatura, "& _ 
                "Move_Stock, Notas, Pelicula, Pelicula2, Peso, Prioritario, QtCaixa, Quant_Etiq_P"& _ 
                "rint, Rec_Aut_Form, Recorte_X1, Recorte_X2, Recorte_Y1, Recorte_Y2, Ref_Forn, Su"& _ 
                "bCategoria, Tipo, TipoInventario, Tipo_Prod_1, Tipo_Prod_2, Tipo_Prod_3, Tipo_Pr"& _ 
                "od_4, Tipo_Prod_5, Tipo_Prod_6, TpArtigo, TpPeca, TpTemperado, Transv_X, Transv_"& _ 
                "XY, Transv_Y, UM_Compra, UM_Venda, Visivel FROM PRODUTOS WHERE (Categoria LIKE @"& _ 
                "Categoria) AND (Visivel = 1) ORDER BY Codigo"
            Me._commandCollection(3).CommandType = Global.System.Data.CommandType.Text
            ' The parameter is declared VarChar 50, so SqlClient truncates a longer argument to 50
            ' characters before sending it.
            Me._commandCollection(3).Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@Categoria", Global.System.Data.SqlDbType.VarChar, 50, Global.System.Data.ParameterDirection.Input, 0, 0, "Categoria", Global.System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
            Me._commandCollection(4) = New Global.System.Data.SqlClient.SqlCommand()
            Me._commandCollection(4).Connection = Me.Connection
            ' Same as the category search, but keeps only rows whose SubCategoria is NULL. A row
            ' whose subcategory is an empty string is not NULL and is therefore excluded.
            Me._commandCollection(4).CommandText = "SELECT Ang_Rec_Aut, Armazem, CBarras, CInterno, Camara, Categoria, Cavalete, Cod_"& _ 
                "Auto, Codigo, Composto, Cor, Descricao, Desperdicio, Desperdicio_X, Desperdicio_"& _ 
                "Y, Distancia_Min, Espessura, Espessura2, Espessura3, Existen_Encom, Existen_Min,"& _ 
                " FichaTecnica, Fornecedor, GrupoContab, IVA, Med_X, Med_Y, Modificado, Molatura, "& _ 
                "Move_Stock, Notas, Pelicula, Pelicula2, Peso, Prioritario, QtCaixa, Quant_Etiq_P"& _ 
                "rint, Rec_Aut_Form, Recorte_X1, Recorte_X2, Recorte_Y1, Recorte_Y2, Ref_Forn, Su"& _ 
                "bCategoria, Tipo, TipoInventario, Tipo_Prod_1, Tipo_Prod_2, Tipo_Prod_3, Tipo_Pr"& _ 
                "od_4, Tipo_Prod_5, Tipo_Prod_6, TpArtigo, TpPeca, TpTemperado, Transv_X, Transv_"& _ 
                "XY, Transv_Y, UM_Compra, UM_Venda, Visivel FROM PRODUTOS WHERE (Categoria LIKE @"& _ 
                "CATEGORIA) AND (SubCategoria IS NULL) AND (Visivel = 1) ORDER BY Codigo"
            Me._commandCollection(4).CommandType = Global.System.Data.CommandType.Text
            Me._commandCollection(4).Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@CATEGORIA", Global.System.Data.SqlDbType.VarChar, 50, Global.System.Data.ParameterDirection.Input, 0, 0, "Categoria", Global.System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
            Me._commandCollection(5) = New Global.System.Data.SqlClient.SqlCommand()
            Me._commandCollection(5).Connection = Me.Connection
            ' Code-pattern search over visible rows only; the query at index 6 drops the
            ' visibility filter.
            Me._commandCollection(5).CommandText = "SELECT Ang_Rec_Aut, Armazem, CBarras, CInterno, Camara, Categoria, Cavalete, Cod_"& _ 
                "Auto, Codigo, Composto, Cor, Descricao, Desperdicio, Desperdicio_X, Desperdicio_"& _ 
                "Y, Distancia_Min, Espessura, Espessura2, Espessura3, Existen_Encom, Existen_Min,"& _ 
                " FichaTecnica, Fornecedor, GrupoContab, IVA, Med_X, Med_Y, Modificado, Molatura, "& _ 
                "Move_Stock, Notas, Pelicula, Pelicula2, Peso, Prioritario, QtCaixa, Quant_Etiq_P"& _ 
                "rint, Rec_Aut_Form, Recorte_X1, Recorte_X2, Recorte_Y1, Recorte_Y2, Ref_Forn, Su"& _ 
                "bCategoria, Tipo, TipoInventario, Tipo_Prod_1, Tipo_Prod_2, Tipo_Prod_3, Tipo_Pr"& _ 
                "od_4, Tipo_Prod_5, Tipo_Prod_6, TpArtigo, TpPeca, TpTemperado, Transv_X, Transv_"& _ 
                "XY, Transv_Y, UM_Compra, UM_Venda, Visivel FROM PRODUTOS WHERE (Codigo LIKE @Cod"& _ 
                "igo) AND (Visivel = 1) ORDER BY Codigo"
            Me._commandCollection(5).CommandType = Global.System.Data.CommandType.Text
            Me._commandCollection(5).Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@Codigo", Global.System.Data.SqlDbType.VarChar, 50, Global.System.Data.ParameterDirection.Input, 0, 0, "Codigo", Global.System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
            Me._commandCollection(6) = New Global.System.Data.SqlClient.SqlCommand()
            Me._commandCollection(6).Connection = Me.Connection
            ' Same code search without the Visivel filter, so hidden products are returned too.
            ' FillByCodigoTodos runs this query.
            Me._commandCollection(6).CommandText = "SELECT Ang_Rec_Aut, Armazem, CBarras, CInterno, Camara, Categoria, Cavalete, Cod_"& _ 
                "Auto, Codigo, Composto, Cor, Descricao, Desperdicio, Desperdicio_X, Desperdicio_"& _ 
                "Y, Distancia_Min, Espessura, Espessura2, Espessura3, Existen_Encom, Existen_Min,"& _ 
                " FichaTecnica, Fornecedor, GrupoContab, IVA, Med_X, Med_Y, Modificado, Molatura, "& _ 
                "Move_Stock, Notas, Pelicula, Pelicula2, Peso, Prioritario, QtCaixa, Quant_Etiq_P"& _ 
                "rint, Rec_Aut_Form, Recorte_X1, Recorte_X2, Recorte_Y1, Recorte_Y2, Ref_Forn, Su"& _ 
                "bCategoria, Tipo, TipoInventario, Tipo_Prod_1, Tipo_Prod_2, Tipo_Prod_3, Tipo_Pr"& _ 
                "od_4, Tipo_Prod_5, Tipo_Prod_6, TpArtigo, TpPeca, TpTemperado, Transv_X, Transv_"& _ 
                "XY, Transv_Y, UM_Compra, UM_Venda, Visivel FROM PRODUTOS WHERE (Codigo LIKE @Cod"& _ 
                "igo) ORDER BY Codigo"
            Me._commandCollection(6).CommandType = Global.System.Data.CommandType.Text
            Me._commandCollection(6).Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@Codigo", Global.System.Data.SqlDbType.VarChar, 50, Global.System.Data.ParameterDirection.Input, 0, 0, "Codigo", Global.System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
            Me._commandCollection(7) = New Global.System.Data.SqlClient.SqlCommand()
            Me._commandCollection(7).Connection = Me.Connection
            ' DISTINCT over four columns removes only rows that are identical in all four. For
            ' example, code A with sizes 1000x500 and 2000x500 gives two rows. There is no
            ' visibility filter.
            Me._commandCollection(7).CommandText = "SELECT DISTINCT CODIGO, DESCRICAO, MED_X, MED_Y FROM PRODUTOS ORDER BY CODIGO"
            Me._commandCollection(7).CommandType = Global.System.Data.CommandType.Text
            Me._commandCollection(8) = New Global.System.Data.SqlClient.SqlCommand()
            Me._commandCollection(8).Connection = Me.Connection
            ' Description-pattern search over visible rows. @Descricao is declared VarChar 100,
            ' twice the size used for the code and category patterns.
            Me._commandCollection(8).CommandText = "SELECT Ang_Rec_Aut, Armazem, CBarras, CInterno, Camara, Categoria, Cavalete, Cod_"& _ 
                "Auto, Codigo, Composto, Cor, Descricao, Desperdicio, Desperdicio_X, Desperdicio_"& _ 
                "Y, Distancia_Min, Espessura, Espessura2, Espessura3, Existen_Encom, Existen_Min,"& _ 
                " FichaTecnica, Fornecedor, GrupoContab, IVA, Med_X, Med_Y, Modificado, Molatura, "& _ 
                "Move_Stock, Notas, Pelicula, Pelicula2, Peso, Prioritario, QtCaixa, Quant_Etiq_P"& _ 
                "rint, Rec_Aut_Form, Recorte_X1, Recorte_X2, Recorte_Y1, Recorte_Y2, Ref_Forn, Su"& _ 
                "bCategoria, Tipo, TipoInventario, Tipo_Prod_1, Tipo_Prod_2, Tipo_Prod_3, Tipo_Pr"& _ 
                "od_4, Tipo_Prod_5, Tipo_Prod_6, TpArtigo, TpPeca, TpTemperado, Transv_X, Transv_"& _ 
                "XY, Transv_Y, UM_Compra, UM_Venda, Visivel FROM PRODUTOS WHERE (Descricao LIKE @D"& _ 
                "escricao) AND (Visivel = 1) ORDER BY Codigo"
            Me._commandCollection(8).CommandType = Global.System.Data.CommandType.Text
            Me._commandCollection(8).Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@Descricao", Global.System.Data.SqlDbType.VarChar, 100, Global.System.Data.ParameterDirection.Input, 0, 0, "Descricao", Global.System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
            Me._commandCollection(9) = New Global.System.Data.SqlClient.SqlCommand()
            Me._commandCollection(9).Connection = Me.Connection
            ' Description search that includes hidden products; FillByDescricaoTodos runs it.
            Me._commandCollection(9).CommandText = "SELECT Ang_Rec_Aut, Armazem, CBarras, CInterno, Camara, Categoria, Cavalete, Cod_"& _ 
                "Auto, Codigo, Composto, Cor, Descricao, Desperdicio, Desperdicio_X, Desperdicio_"& _ 
                "Y, Distancia_Min, Espessura, Espessura2, Espessura3, Existen_Encom, Existen_Min,"& _ 
                " FichaTecnica, Fornecedor, GrupoContab, IVA, Med_X, Med_Y, Modificado, Molatura, "& _ 
                "Move_Stock, Notas, Pelicula, Pelicula2, Peso, Prioritario, QtCaixa, Quant_Etiq_P"& _ 
                "rint, Rec_Aut_Form, Recorte_X1, Recorte_X2, Recorte_Y1, Recorte_Y2, Ref_Forn, Su"& _ 
                "bCategoria, Tipo, TipoInventario, Tipo_Prod_1, Tipo_Prod_2, Tipo_Prod_3, Tipo_Pr"& _ 
                "od_4, Tipo_Prod_5, Tipo_Prod_6, TpArtigo, TpPeca, TpTemperado, Transv_X, Transv_"& _ 
                "XY, Transv_Y, UM_Compra, UM_Venda, Visivel FROM PRODUTOS WHERE (Descricao LIKE @D"& _ 
                "escricao) ORDER BY Codigo"
            Me._commandCollection(9).CommandType = Global.System.Data.CommandType.Text
            Me._commandCollection(9).Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@Descricao", Global.System.Data.SqlDbType.VarChar, 100, Global.System.Data.ParameterDirection.Input, 0, 0, "Descricao", Global.System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
            Me._commandCollection(10) = New Global.System.Data.SqlClient.SqlCommand()
            Me._commandCollection(10).Connection = Me.Connection
            ' Distinct code and description pairs of visible products. Only two columns are
            ' selected, so the other columns of the typed table get no values from this query.
            Me._commandCollection(10).CommandText = "SELECT DISTINCT Codigo, Descricao"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"FROM            dbo.PRODUTOS"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"WHERE (Visivel = 1)"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"ORDER BY Codigo"
            Me._commandCollection(10).CommandType = Global.System.Data.CommandType.Text
            Me._commandCollection(11) = New Global.System.Data.SqlClient.SqlCommand()
            Me._commandCollection(11).Connection = Me.Connection
            ' Same distinct pairs, with hidden products included.
            Me._commandCollection(11).CommandText = "SELECT DISTINCT Codigo, Descricao"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"FROM            dbo.PRODUTOS"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"ORDER BY Codigo"
            Me._commandCollection(11).CommandType = Global.System.Data.CommandType.Text
            Me._commandCollection(12) = New Global.System.Data.SqlClient.SqlCommand()
            Me._commandCollection(12).Connection = Me.Connection
            ' SQL evaluates AND before OR, so this reads as three alternatives, each limited to
            ' visible rows: TpPeca '1', or Tipo_Prod_4 '1', or Tipo_Prod_5 '1'. For example, a
            ' visible row with TpPeca '0', Tipo_Prod_4 '0' and Tipo_Prod_5 '1' is included, but
            ' the same row with Visivel 0 is not. Results are sorted by description.
            Me._commandCollection(12).CommandText = "SELECT DISTINCT Codigo, Descricao"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"FROM            PRODUTOS"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"WHERE        (TpPeca = '1') AND (Visivel = 1) "& _ 
                "OR"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"                         (Visivel = 1) AND (Tipo_Prod_4 = '1') "& _ 
                "OR"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"                         (Visivel = 1) AND (Tipo_Prod_5 = '1')"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"ORDER BY Descricao"
            Me._commandCollection(12).CommandType = Global.System.Data.CommandType.Text
            Me._commandCollection(13) = New Global.System.Data.SqlClient.SqlCommand()
            Me._commandCollection(13).Connection = Me.Connection
            ' Visible rows whose Tipo_Prod_4 flag is '1', sorted by description. TpPeca and
            ' Tipo_Prod_5 are not checked here.
            Me._commandCollection(13).CommandText = "SELECT DISTINCT CODIGO, DESCRICAO FROM PRODUTOS WHERE (TIPO_PROD_4 = '1') AND (Vis"& _ 
                "ivel = 1)"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"ORDER BY DESCRICAO"
            Me._commandCollection(13).CommandType = Global.System.Data.CommandType.Text
            Me._commandCollection(14) = New Global.System.Data.SqlClient.SqlCommand()
            Me._commandCollection(14).Connection = Me.Connection
            ' Exact matches on code and warehouse, with upper bounds on both sizes. For example,
            ' @MedX 2000 and @MedY 1000 return a 1500 by 800 row but not a 2500 by 800 row. A NULL
            ' Med_X or Med_Y never satisfies <=. There is no Visivel filter and no ORDER BY, so
            ' result order is not guaranteed.
            Me._commandCollection(14).CommandText = "SELECT Ang_Rec_Aut, Armazem, CBarras, CInterno, Camara, Categoria, Cavalete, Cod_"& _ 
                "Auto, Codigo, Composto, Cor, Descricao, Desperdicio, Desperdicio_X, Desperdicio_"& _ 
                "Y, Distancia_Min, Espessura, Espessura2, Espessura3, Existen_Encom, Existen_Min,"& _ 
                " FichaTecnica, Fornecedor, GrupoContab, IVA, Med_X, Med_Y, Modificado, Molatura, "& _ 
                "Move_Stock, Notas, Pelicula, Pelicula2, Peso, Prioritario, QtCaixa, Quant_Etiq_P"& _ 
                "rint, Rec_Aut_Form, Recorte_X1, Recorte_X2, Recorte_Y1, Recorte_Y2, Ref_Forn, Su"& _ 
                "bCategoria, Tipo, TipoInventario, Tipo_Prod_1, Tipo_Prod_2, Tipo_Prod_3, Tipo_Pr"& _ 
                "od_4, Tipo_Prod_5, Tipo_Prod_6, TpArtigo, TpPeca, TpTemperado, Transv_X, Transv_"& _ 
                "XY, Transv_Y, UM_Compra, UM_Venda, Visivel FROM PRODUTOS WHERE (Codigo = @Codigo"& _ 
                ") AND (Armazem = @Armazem) AND (Med_X <= @MedX) AND (Med_Y <= @MedY)"
            Me._commandCollection(14).CommandType = Global.System.Data.CommandType.Text
            ' @Codigo is VarChar 30 here, while the LIKE code searches use 50. The four values
            ' must be supplied in exactly this order: code, warehouse, X, Y.
            Me._commandCollection(14).Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@Codigo", Global.System.Data.SqlDbType.VarChar, 30, Global.System.Data.ParameterDirection.Input, 0, 0, "Codigo", Global.System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
            Me._commandCollection(14).Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@Armazem", Global.System.Data.SqlDbType.VarChar, 50, Global.System.Data.ParameterDirection.Input, 0, 0, "Armazem", Global.System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
            Me._commandCollection(14).Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@MedX", Global.System.Data.SqlDbType.Float, 8, Global.System.Data.ParameterDirection.Input, 0, 0, "Med_X", Global.System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
            Me._commandCollection(14).Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@MedY", Global.System.Data.SqlDbType.Float, 8, Global.System.Data.ParameterDirection.Input, 0, 0, "Med_Y", Global.System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
            Me._commandCollection(15) = New Global.System.Data.SqlClient.SqlCommand()
            Me._commandCollection(15).Connection = Me.Connection
            ' Returns products linked to one supplier through PRODUTOS_FORNECEDORES, matched
            ' exactly on code, warehouse and both sizes. The inner join drops products that have
            ' no link row for that supplier, and a product linked twice to the same supplier
            ' appears twice. Unlike the other full-row queries, it also selects Existencias,
            ' Existen_Dispon and CodFornecedor, and it leaves out SubCategoria, Visivel and
            ' several other columns.
            Me._commandCollection(15).CommandText = "SELECT     PRODUTOS.Cod_Auto, PRODUTOS.Codigo, PRODUTOS.Descricao, PRODUTO"& _ 
                "S.Categoria, PRODUTOS.Tipo_Prod_1, PRODUTOS.Tipo_Prod_2, "&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"               "& _ 
                "       PRODUTOS.Tipo_Prod_3, PRODUTOS.Tipo_Prod_4, PRODUTOS.Tipo_Prod_5"& _ 
                ", PRODUTOS.Tipo_Prod_6, PRODUTOS.Peso, PRODUTOS.Cor, "&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"                  "& _ 
                "    PRODUTOS.Espessura, PRODUTOS.Recorte_X1, PRODUTOS.Recorte_Y1, PR"& _ 
                "ODUTOS.Recorte_X2, PRODUTOS.Recorte_Y2, "&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"                      PRODUTOS"& _ 
                ".Distancia_Min, PRODUTOS.Molatura, PRODUTOS.Transv_X, PRODUTOS.Tra"& _ 
                "nsv_Y, PRODUTOS.Desperdicio_X, "&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"                      PRODUTOS.Desp"& _ 
                "erdicio_Y, PRODUTOS.Rec_Aut_Form, PRODUTOS.Ang_Rec_Aut, PRODUTOS.A"& _ 
                "rmazem, PRODUTOS.Cavalete, PRODUTOS.Med_X, "&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"                      PROD"& _ 
                "UTOS.Med_Y, PRODUTOS.Transv_XY, PRODUTOS.Desperdicio, PRODUTOS.No"& _ 
                "tas, PRODUTOS.UM_Compra, PRODUTOS.UM_Venda, "&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"                      PRODU"& _ 
                "TOS.IVA, PRODUTOS.Fornecedor, PRODUTOS.Ref_Forn, PRODUTOS.Pelicula"& _ 
                ", PRODUTOS.Espessura2, PRODUTOS.Camara, "&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"                      PRODU"& _ 
                "TOS.Pelicula2, PRODUTOS.Espessura3, PRODUTOS.Existencias, PRODUTO"& _ 
                "S.Existen_Dispon, PRODUTOS.Existen_Encom, "&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"                      PR"& _ 
                "ODUTOS.Existen_Min, PRODUTOS.CBarras, PRODUTOS.Modificado, PRODUT"& _ 
                "OS.TpPeca, PRODUTOS.GrupoContab, PRODUTOS.Move_Stock, "&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"                 "& _ 
                "     PRODUTOS.Prioritario, PRODUTOS.Tipo, PRODUTOS.Quant_Etiq_Print,"& _ 
                " PRODUTOS_FORNECEDORES.CodFornecedor"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"FROM         PRODUTOS_FORNECEDORES I"& _ 
                "NNER JOIN"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"                      PRODUTOS ON PRODUTOS_FORNECEDORES.Cod"& _ 
                "PrdAuto = PRODUTOS.Cod_Auto"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"WHERE     (PRODUTOS_FORNECEDORES.CodFo"& _ 
                "rnecedor = @CodFornecedor) AND (PRODUTOS.Codigo = @CodProduto) AND "&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"                  "& _ 
                "    (PRODUTOS.Armazem = @Armazem) AND (PRODUTOS.Med_X = @Med_X) AND "& _ 
                "(PRODUTOS.Med_Y = @Med_Y)"
            Me._commandCollection(15).CommandType = Global.System.Data.CommandType.Text
            ' @CodFornecedor is an Int compared with the link table's column. Every filter in this
            ' query uses equality, so no parameter here accepts wildcards.
            Me._commandCollection(15).Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@CodFornecedor", Global.System.Data.SqlDbType.Int, 4, Global.System.Data.ParameterDirection.Input, 0, 0, "CodFornecedor", Global.System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
            Me._commandCollection(15).Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@CodProduto", Global.System.Data.SqlDbType.VarChar, 30, Global.System.Data.ParameterDirection.Input, 0, 0, "Codigo", Global.System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
            Me._commandCollection(15).Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@Armazem", Global.System.Data.SqlDbType.VarChar, 50, Global.System.Data.ParameterDirection.Input, 0, 0, "Armazem", Global.System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
            Me._commandCollection(15).Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@Med_X", Global.System.Data.SqlDbType.Float, 8, Global.System.Data.ParameterDirection.Input, 0, 0, "Med_X", Global.System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
            Me._commandCollection(15).Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@Med_Y", Global.System.Data.SqlDbType.Float, 8, Global.System.Data.ParameterDirection.Input, 0, 0, "Med_Y", Global.System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
            Me._commandCollection(16) = New Global.System.Data.SqlClient.SqlCommand()
            Me._commandCollection(16).Connection = Me.Connection
            ' Code and warehouse are both LIKE patterns, and hidden products are included. There
            ' is no ORDER BY, so rows come back in whatever order the server returns them.
            Me._commandCollection(16).CommandText = "SELECT Ang_Rec_Aut, Armazem, CBarras, CInterno, Camara, Categoria, Cavalete, Cod_"& _ 
                "Auto, Codigo, Composto, Cor, Descricao, Desperdicio, Desperdicio_X, Desperdicio_"& _ 
                "Y, Distancia_Min, Espessura, Espessura2, Espessura3, Existen_Encom, Existen_Min,"& _ 
                " FichaTecnica, Fornecedor, GrupoContab, IVA, Med_X, Med_Y, Modificado, Molatura, "& _ 
                "Move_Stock, Notas, Pelicula, Pelicula2, Peso, Prioritario, QtCaixa, Quant_Etiq_P"& _ 
                "rint, Rec_Aut_Form, Recorte_X1, Recorte_X2, Recorte_Y1, Recorte_Y2, Ref_Forn, Su"& _ 
                "bCategoria, Tipo, TipoInventario, Tipo_Prod_1, Tipo_Prod_2, Tipo_Prod_3, Tipo_Pr"& _ 
                "od_4, Tipo_Prod_5, Tipo_Prod_6, TpArtigo, TpPeca, TpTemperado, Transv_X, Transv_"& _ 
                "XY, Transv_Y, UM_Compra, UM_Venda, Visivel FROM PRODUTOS WHERE (Codigo LIKE @Cod"& _ 
                "igo) AND (Armazem LIKE @Armazem)"
            Me._commandCollection(16).CommandType = Global.System.Data.CommandType.Text
            ' @Codigo is declared VarChar 15 here, so a longer pattern is cut to its first 15
            ' characters before matching. Without a trailing % in those 15 characters, the
            ' shortened pattern matches only a code exactly that long.
            Me._commandCollection(16).Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@Codigo", Global.System.Data.SqlDbType.VarChar, 15, Global.System.Data.ParameterDirection.Input, 0, 0, "Codigo", Global.System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
            Me._commandCollection(16).Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@Armazem", Global.System.Data.SqlDbType.VarChar, 50, Global.System.Data.ParameterDirection.Input, 0, 0, "Armazem", Global.System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
            Me._commandCollection(17) = New Global.System.Data.SqlClient.SqlCommand()
            Me._commandCollection(17).Connection = Me.Connection
            ' Same supplier join without the size filters, written with dbo-qualified names. Code,
            ' supplier and warehouse are all compared by equality.
            Me._commandCollection(17).CommandText = "SELECT     dbo.PRODUTOS.Cod_Auto, dbo.PRODUTOS.Codigo, dbo.PRODUTOS.Descri"& _ 
                "cao, dbo.PRODUTOS.Categoria, dbo.PRODUTOS.Tipo_Prod_1, "&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"                   "& _ 
                "   dbo.PRODUTOS.Tipo_Prod_2, dbo.PRODUTOS.Tipo_Prod_3, dbo.PRODUTOS."& _ 
                "Tipo_Prod_4, dbo.PRODUTOS.Tipo_Prod_5, "&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"                      dbo.PRODUTOS.T"& _ 
                "ipo_Prod_6, dbo.PRODUTOS.Peso, dbo.PRODUTOS.Cor, dbo.PRODUTOS.Esp"& _ 
                "essura, dbo.PRODUTOS.Recorte_X1, "&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"                      dbo.PRODUTOS."& _ 
                "Recorte_Y1, dbo.PRODUTOS.Recorte_X2, dbo.PRODUTOS.Recorte_Y2, db"& _ 
                "o.PRODUTOS.Distancia_Min, dbo.PRODUTOS.Molatura, "&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"                      db"& _ 
                "o.PRODUTOS.Transv_X, dbo.PRODUTOS.Transv_Y, dbo.PRODUTOS.Desperdic"& _ 
                "io_X, dbo.PRODUTOS.Desperdicio_Y, "&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"                      dbo.PRODUTOS.Re"& _ 
                "c_Aut_Form, dbo.PRODUTOS.Ang_Rec_Aut, dbo.PRODUTOS.Armazem, dbo.P"& _ 
                "RODUTOS.Cavalete, dbo.PRODUTOS.Med_X, "&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"                      dbo.PRODU"& _ 
                "TOS.Med_Y, dbo.PRODUTOS.Transv_XY, dbo.PRODUTOS.Desperdicio, dbo."& _ 
                "PRODUTOS.Notas, dbo.PRODUTOS.UM_Compra, "&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"                      dbo.PR"& _ 
                "ODUTOS.UM_Venda, dbo.PRODUTOS.IVA, dbo.PRODUTOS.Fornecedor, dbo.P"& _ 
                "RODUTOS.Ref_Forn, dbo.PRODUTOS.Pelicula, "&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"                      dbo.PR"& _ 
                "ODUTOS.Espessura2, dbo.PRODUTOS.Camara, dbo.PRODUTOS.Pelicula2, "& _ 
                "dbo.PRODUTOS.Espessura3, dbo.PRODUTOS.Existencias, "&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"                     "& _ 
                " dbo.PRODUTOS.Existen_Dispon, dbo.PRODUTOS.Existen_Encom, dbo.PR"& _ 
                "ODUTOS.Existen_Min, dbo.PRODUTOS.CBarras, "&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"                      dbo.P"& _ 
                "RODUTOS.Modificado, dbo.PRODUTOS.TpPeca, dbo.PRODUTOS.GrupoContab"& _ 
                ", dbo.PRODUTOS.Move_Stock, dbo.PRODUTOS.Prioritario, "&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"                  "& _ 
                "    dbo.PRODUTOS.Tipo, dbo.PRODUTOS.Quant_Etiq_Print, dbo.PRODUTOS_"& _ 
                "FORNECEDORES.CodFornecedor"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"FROM         dbo.PRODUTOS_FORNECEDORES INNER "& _ 
                "JOIN"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"                      dbo.PRODUTOS ON dbo.PRODUTOS_FORNECEDORES"& _ 
                ".CodPrdAuto = dbo.PRODUTOS.Cod_Auto"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"WHERE     (dbo.PRODUTOS_FORNECEDORE"& _ 
                "S.CodFornecedor = @CodFornecedor) AND (dbo.PRODUTOS.Codigo = @Cod"& _ 
                "Produto) AND (dbo.PRODUTOS.Armazem =@Armazem)"
            Me._commandCollection(17).CommandType = Global.System.Data.CommandType.Text
            Me._commandCollection(17).Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@CodFornecedor", Global.System.Data.SqlDbType.Int, 4, Global.System.Data.ParameterDirection.Input, 0, 0, "CodFornecedor", Global.System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
            Me._commandCollection(17).Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@CodProduto", Global.System.Data.SqlDbType.VarChar, 30, Global.System.Data.ParameterDirection.Input, 0, 0, "Codigo", Global.System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
            Me._commandCollection(17).Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@Armazem", Global.System.Data.SqlDbType.VarChar, 50, Global.System.Data.ParameterDirection.Input, 0, 0, "Armazem", Global.System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
            Me._commandCollection(18) = New Global.System.Data.SqlClient.SqlCommand()
            Me._commandCollection(18).Connection = Me.Connection
            ' TOP (1) with ORDER BY Codigo returns only the visible match with the lowest code in
            ' the column's sort order. For example, pattern "A%" over codes A10 and A02 returns
            ' A02, because codes compare as text. No match gives an empty result.
            Me._commandCollection(18).CommandText = "SELECT TOP (1) Ang_Rec_Aut, Armazem, CBarras, CInterno, Camara, Categoria, Cavalet"& _ 
                "e, Cod_Auto, Codigo, Composto, Cor, Descricao, Desperdicio, Desperdicio_X, Despe"& _ 
                "rdicio_Y, Distancia_Min, Espessura, Espessura2, Espessura3, Existen_Encom, Exist"& _ 
                "en_Min, FichaTecnica, Fornecedor, GrupoContab, IVA, Med_X, Med_Y, Modificado, Mo"& _ 
                "latura, Move_Stock, Notas, Pelicula, Pelicula2, Peso, Prioritario, QtCaixa, Quan"& _ 
                "t_Etiq_Print, Rec_Aut_Form, Recorte_X1, Recorte_X2, Recorte_Y1, Recorte_Y2, Ref"& _ 
                "_Forn, SubCategoria, Tipo, TipoInventario, Tipo_Prod_1, Tipo_Prod_2, Tipo_Prod_3"& _ 
                ", Tipo_Prod_4, Tipo_Prod_5, Tipo_Prod_6, TpArtigo, TpPeca, TpTemperado, Transv_X"& _ 
                ", Transv_XY, Transv_Y, UM_Compra, UM_Venda, Visivel FROM PRODUTOS WHERE (Codigo "& _ 
                "LIKE @Codigo) AND (Visivel = 1) ORDER BY Codigo"
            Me._commandCollection(18).CommandType = Global.System.Data.CommandType.Text
            Me._commandCollection(18).Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@Codigo", Global.System.Data.SqlDbType.VarChar, 50, Global.System.Data.ParameterDirection.Input, 0, 0, "Codigo", Global.System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
            Me._commandCollection(19) = New Global.System.Data.SqlClient.SqlCommand()
            Me._commandCollection(19).Connection = Me.Connection
            ' Visible description search with the same filter, parameter and ordering as the query
            ' at index 8.
            Me._commandCollection(19).CommandText = "SELECT Ang_Rec_Aut, Armazem, CBarras, CInterno, Camara, Categoria, Cavalete, Cod_"& _ 
                "Auto, Codigo, Composto, Cor, Descricao, Desperdicio, Desperdicio_X, Desperdicio_"& _ 
                "Y, Distancia_Min, Espessura, Espessura2, Espessura3, Existen_Encom, Existen_Min,"& _ 
                " FichaTecnica, Fornecedor, GrupoContab, IVA, Med_X, Med_Y, Modificado, Molatura, "& _ 
                "Move_Stock, Notas, Pelicula, Pelicula2, Peso, Prioritario, QtCaixa, Quant_Etiq_P"& _ 
                "rint, Rec_Aut_Form, Recorte_X1, Recorte_X2, Recorte_Y1, Recorte_Y2, Ref_Forn, Su"& _ 
                "bCategoria, Tipo, TipoInventario, Tipo_Prod_1, Tipo_Prod_2, Tipo_Prod_3, Tipo_Pr"& _ 
                "od_4, Tipo_Prod_5, Tipo_Prod_6, TpArtigo, TpPeca, TpTemperado, Transv_X, Transv_"& _ 
                "XY, Transv_Y, UM_Compra, UM_Venda, Visivel FROM PRODUTOS WHERE (Descricao LIKE @D"& _ 
                "escricao) AND (Visivel = 1) ORDER BY Codigo"
            Me._commandCollection(19).CommandType = Global.System.Data.CommandType.Text
            Me._commandCollection(19).Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@Descricao", Global.System.Data.SqlDbType.VarChar, 100, Global.System.Data.ParameterDirection.Input, 0, 0, "Descricao", Global.System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
            Me._commandCollection(20) = New Global.System.Data.SqlClient.SqlCommand()
            Me._commandCollection(20).Connection = Me.Connection
            ' SubCategoria is compared with =, not LIKE, so wildcard characters are taken
            ' literally. A Nothing argument, sent as DBNull, matches no row, because = NULL is
            ' never true.
            Me._commandCollection(20).CommandText = "SELECT Ang_Rec_Aut, Armazem, CBarras, CInterno, Camara, Categoria, Cavalete, Cod_"& _ 
                "Auto, Codigo, Composto, Cor, Descricao, Desperdicio, Desperdicio_X, Desperdicio_"& _ 
                "Y, Distancia_Min, Espessura, Espessura2, Espessura3, Existen_Encom, Existen_Min,"& _ 
                " FichaTecnica, Fornecedor, GrupoContab, IVA, Med_X, Med_Y, Modificado, Molatura, "& _ 
                "Move_Stock, Notas, Pelicula, Pelicula2, Peso, Prioritario, QtCaixa, Quant_Etiq_P"& _ 
                "rint, Rec_Aut_Form, Recorte_X1, Recorte_X2, Recorte_Y1, Recorte_Y2, Ref_Forn, Su"& _ 
                "bCategoria, Tipo, TipoInventario, Tipo_Prod_1, Tipo_Prod_2, Tipo_Prod_3, Tipo_Pr"& _ 
                "od_4, Tipo_Prod_5, Tipo_Prod_6, TpArtigo, TpPeca, TpTemperado, Transv_X, Transv_"& _ 
                "XY, Transv_Y, UM_Compra, UM_Venda, Visivel FROM PRODUTOS WHERE (SubCategoria = @S"& _ 
                "UBCATEGORIA) AND (Visivel = 1) ORDER BY Codigo"
            Me._commandCollection(20).CommandType = Global.System.Data.CommandType.Text
            Me._commandCollection(20).Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@SUBCATEGORIA", Global.System.Data.SqlDbType.VarChar, 50, Global.System.Data.ParameterDirection.Input, 0, 0, "SubCategoria", Global.System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
            Me._commandCollection(21) = New Global.System.Data.SqlClient.SqlCommand()
            Me._commandCollection(21).Connection = Me.Connection
            ' Distinct code and description pairs for all products, hidden ones included.
            Me._commandCollection(21).CommandText = "SELECT DISTINCT Codigo, Descricao"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"FROM         PRODUTOS"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"ORDER BY Codigo"
            Me._commandCollection(21).CommandType = Global.System.Data.CommandType.Text
            Me._commandCollection(22) = New Global.System.Data.SqlClient.SqlCommand()
            Me._commandCollection(22).Connection = Me.Connection
            ' All three flags must be '0'; a row where any of them is NULL or '1' is left out, and
            ' there is no Visivel filter. For example, TpPeca '0', Tipo_Prod_4 '0' and Tipo_Prod_5
            ' NULL is excluded.
            Me._commandCollection(22).CommandText = "SELECT DISTINCT Codigo, Descricao"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"FROM         PRODUTOS"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"WHERE     (TpPeca = '0') AND (Tipo_Prod_4 = '"& _ 
                "0') AND (Tipo_Prod_5 = '0')"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"ORDER BY Descricao"
            Me._commandCollection(22).CommandType = Global.System.Data.CommandType.Text
            Me._commandCollection(23) = New Global.System.Data.SqlClient.SqlCommand()
            Me._commandCollection(23).Connection = Me.Connection
            ' Returns only the code column, distinct and limited to visible products.
            Me._commandCollection(23).CommandText = "SELECT   DISTINCT      Codigo"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"FROM            dbo.PRODUTOS"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"WHERE (Visivel = 1)"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"ORDER BY Codigo"
            Me._commandCollection(23).CommandType = Global.System.Data.CommandType.Text
            Me._commandCollection(24) = New Global.System.Data.SqlClient.SqlCommand()
            Me._commandCollection(24).Connection = Me.Connection
            ' Returns every distinct barcode among rows whose code matches the pattern, hidden
            ' rows included. A pattern matching several rows can yield several barcodes.
            Me._commandCollection(24).CommandText = "SELECT DISTINCT CBARRAS FROM dbo.PRODUTOS WHERE (Codigo LIKE @Codigo)"
            Me._commandCollection(24).CommandType = Global.System.Data.CommandType.Text
            Me._commandCollection(24).Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@Codigo", Global.System.Data.SqlDbType.VarChar, 30, Global.System.Data.ParameterDirection.Input, 0, 0, "Codigo", Global.System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
            Me._commandCollection(25) = New Global.System.Data.SqlClient.SqlCommand()
            Me._commandCollection(25).Connection = Me.Connection
            ' Returns the codes of visible products whose description matches @Param1. There is no
            ' ORDER BY.
            Me._commandCollection(25).CommandText = "SELECT DISTINCT Codigo"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"FROM            dbo.PRODUTOS"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"WHERE        (Descricao LIK"& _ 
                "E @Param1) AND (Visivel = 1)"
            Me._commandCollection(25).CommandType = Global.System.Data.CommandType.Text
            Me._commandCollection(25).Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@Param1", Global.System.Data.SqlDbType.VarChar, 100, Global.System.Data.ParameterDirection.Input, 0, 0, "Descricao", Global.System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
            Me._commandCollection(26) = New Global.System.Data.SqlClient.SqlCommand()
            Me._commandCollection(26).Connection = Me.Connection
            ' Single-column lookup by code pattern. It returns one row per distinct description,
            ' so a pattern that covers products with different descriptions yields several rows.
            Me._commandCollection(26).CommandText = "SELECT DISTINCT DESCRICAO FROM dbo.PRODUTOS WHERE (Codigo LIKE @Param1)"
            Me._commandCollection(26).CommandType = Global.System.Data.CommandType.Text
            Me._commandCollection(26).Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@Param1", Global.System.Data.SqlDbType.VarChar, 30, Global.System.Data.ParameterDirection.Input, 0, 0, "Codigo", Global.System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
            Me._commandCollection(27) = New Global.System.Data.SqlClient.SqlCommand()
            Me._commandCollection(27).Connection = Me.Connection
            ' Same lookup shape for thickness. Products matching the pattern that share a
            ' thickness collapse to one row.
            Me._commandCollection(27).CommandText = "SELECT DISTINCT ESPESSURA FROM dbo.PRODUTOS WHERE (Codigo LIKE @Param1)"
            Me._commandCollection(27).CommandType = Global.System.Data.CommandType.Text
            Me._commandCollection(27).Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@Param1", Global.System.Data.SqlDbType.VarChar, 30, Global.System.Data.ParameterDirection.Input, 0, 0, "Codigo", Global.System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
            Me._commandCollection(28) = New Global.System.Data.SqlClient.SqlCommand()
            Me._commandCollection(28).Connection = Me.Connection
            ' Stock lookup by barcode pattern, hidden rows included. Rows with equal stock
            ' collapse to one, so two products with stock 5 give a single row of 5.
            Me._commandCollection(28).CommandText = "SELECT DISTINCT EXISTENCIAS FROM dbo.PRODUTOS WHERE (CBarras LIKE @CBarras)"
            Me._commandCollection(28).CommandType = Global.System.Data.CommandType.Text
            Me._commandCollection(28).Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@CBarras", Global.System.Data.SqlDbType.VarChar, 50, Global.System.Data.ParameterDirection.Input, 0, 0, "CBarras", Global.System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
            Me._commandCollection(29) = New Global.System.Data.SqlClient.SqlCommand()
            Me._commandCollection(29).Connection = Me.Connection
            ' Reads EXISTEN_DISPON by code pattern, returning distinct values only. @CodProd is
            ' VarChar 30 here.
            Me._commandCollection(29).CommandText = "SELECT DISTINCT EXISTEN_DISPON FROM dbo.PRODUTOS WHERE (Codigo LIKE @CodProd)"
            Me._commandCollection(29).CommandType = Global.System.Data.CommandType.Text
            Me._commandCollection(29).Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@CodProd", Global.System.Data.SqlDbType.VarChar, 30, Global.System.Data.ParameterDirection.Input, 0, 0, "Codigo", Global.System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
            Me._commandCollection(30) = New Global.System.Data.SqlClient.SqlCommand()
            Me._commandCollection(30).Connection = Me.Connection
            ' Writes the same Existencias to every row whose Codigo matches the pattern. A pattern
            ' such as "%" writes every product, while a pattern without wildcards changes only
            ' that code.
            Me._commandCollection(30).CommandText = "UPDATE       dbo.PRODUTOS"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"SET                Existencias = @Existencias"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"WHERE        (Codigo LIKE @CodProd)"
            Me._commandCollection(30).CommandType = Global.System.Data.CommandType.Text
            Me._commandCollection(30).Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@Existencias", Global.System.Data.SqlDbType.Int, 4, Global.System.Data.ParameterDirection.Input, 0, 0, "Existencias", Global.System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
            ' @CodProd is VarChar 15 and takes the original row version when the adapter runs this
            ' command against a row, so an edited code is matched by its previous value.
            Me._commandCollection(30).Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@CodProd", Global.System.Data.SqlDbType.VarChar, 15, Global.System.Data.ParameterDirection.Input, 0, 0, "Codigo", Global.System.Data.DataRowVersion.Original, false, Nothing, "", "", ""))
        End Sub

        ''' <summary>
        ''' Creates the connection object but does not open it. The adapter opens and closes a
        ''' closed connection itself around each Fill or Update call.
        ''' </summary>
        Private Sub InitConnection()
            Me._connection = New Global.System.Data.SqlClient.SqlConnection()
            Me._connection.ConnectionString = My.MySettings.Default.BrirobexConnectionString
        End Sub

        ' The queries the forms call, by their place in the command collection above.
        Private Function FillWith(ByVal index As Integer, ByVal dataTable As BrirobexDataset.PRODUTOSDataTable, ByVal ParamArray values() As Object) As Integer
            ' The shared adapter's SelectCommand is replaced on every call, so it always points at
            ' the query most recently run.
            Me.Adapter.SelectCommand = Me.CommandCollection(index)
            ' Each value goes to the parameter at the same position, so the count and order of
            ' values must match the command's parameters. For example, FillByCategoria(table,
            ' "VID%") sets parameter 0 of command 3 to "VID%".
            For i As Integer = 0 To values.Length - 1
                ' Nothing becomes DBNull because SqlClient treats a parameter whose Value is
                ' Nothing as not supplied and fails the query, while DBNull sends SQL NULL. With
                ' LIKE or =, a NULL argument matches no row.
                If (values(i) Is Nothing) Then
                    Me.Adapter.SelectCommand.Parameters(i).Value = Global.System.DBNull.Value
                Else
                    Me.Adapter.SelectCommand.Parameters(i).Value = values(i)
                End If
            Next
            ' Clearing happens after the parameters are bound and before the fetch, so if the
            ' query fails the table is left empty.
            If (Me.ClearBeforeFill = true) Then
                dataTable.Clear
            End If
            ' Returns the number of rows the adapter added or refreshed. Errors from the server
            ' reach the caller unchanged.
            Return Me.Adapter.Fill(dataTable)
        End Function

        ''' <summary>
        ''' Loads all visible products, with the HasStock flag, using command 0.
        ''' </summary>
        Public Overloads Overridable Function Fill(ByVal dataTable As BrirobexDataset.PRODUTOSDataTable) As Integer
            Return Me.FillWith(0, dataTable)
        End Function

        ''' <summary>
        ''' Loads visible products ordered by category and then code, using command 2.
        ''' </summary>
        Public Overloads Overridable Function FillbyActualizaStocks(ByVal dataTable As BrirobexDataset.PRODUTOSDataTable) As Integer
            Return Me.FillWith(2, dataTable)
        End Function

        ''' <summary>
        ''' Category-pattern search over visible rows; the caller includes any % wildcards.
        ''' </summary>
        Public Overloads Overridable Function FillByCategoria(ByVal dataTable As BrirobexDataset.PRODUTOSDataTable, ByVal Categoria As String) As Integer
            Return Me.FillWith(3, dataTable, Categoria)
        End Function

        ''' <summary>
        ''' Category-pattern search limited to visible products that have no subcategory.
        ''' </summary>
        Public Overloads Overridable Function FillByCategoriaSemSub(ByVal dataTable As BrirobexDataset.PRODUTOSDataTable, ByVal CATEGORIA As String) As Integer
            Return Me.FillWith(4, dataTable, CATEGORIA)
        End Function

        ''' <summary>
        ''' Visible products whose code matches the pattern, ordered by code.
        ''' </summary>
        Public Overloads Overridable Function FillByCodigo(ByVal dataTable As BrirobexDataset.PRODUTOSDataTable, ByVal Codigo As String) As Integer
            Return Me.FillWith(5, dataTable, Codigo)
        End Function

        ''' <summary>
        ''' Code-pattern search that includes hidden products.
        ''' </summary>
        Public Overloads Overridable Function FillByCodigoTodos(ByVal dataTable As BrirobexDataset.PRODUTOSDataTable, ByVal Codigo As String) As Integer
            Return Me.FillWith(6, dataTable, Codigo)
        End Function

        ''' <summary>
        ''' Visible description-pattern search, using command 8.
        ''' </summary>
        Public Overloads Overridable Function FillByDescricao(ByVal dataTable As BrirobexDataset.PRODUTOSDataTable, ByVal Descricao As String) As Integer
            Return Me.FillWith(8, dataTable, Descricao)
        End Function

        ''' <summary>
        ''' Description-pattern search that includes hidden products.
        ''' </summary>
        Public Overloads Overridable Function FillByDescricaoTodos(ByVal dataTable As BrirobexDataset.PRODUTOSDataTable, ByVal Descricao As String) As Integer
            Return Me.FillWith(9, dataTable, Descricao)
        End Function

        ''' <summary>
        ''' Loads distinct visible code and description pairs into the full product table; the
        ''' table's other columns get no database values.
        ''' </summary>
        Public Overloads Overridable Function FillByDistinctCodigo(ByVal dataTable As BrirobexDataset.PRODUTOSDataTable) As Integer
            Return Me.FillWith(10, dataTable)
        End Function

        ''' <summary>
        ''' Same distinct pairs, with hidden products included.
        ''' </summary>
        Public Overloads Overridable Function FillByDistinctCodigoTodos(ByVal dataTable As BrirobexDataset.PRODUTOSDataTable) As Integer
            Return Me.FillWith(11, dataTable)
        End Function

        ''' <summary>
        ''' Exact subcategory match among visible products; the argument is not treated as a
        ''' pattern.
        ''' </summary>
        Public Overloads Overridable Function FillBySubCategoria(ByVal dataTable As BrirobexDataset.PRODUTOSDataTable, ByVal SUBCATEGORIA As String) As Integer
            Return Me.FillWith(20, dataTable, SUBCATEGORIA)
        End Function

        ''' <summary>
        ''' Sends every Added, Modified and Deleted row of the table to the database through the
        ''' adapter's insert, update and delete commands. It returns the number of rows affected,
        ''' and rows written successfully have their changes accepted.
        ''' </summary>
        Public Overloads Overridable Function Update(ByVal dataTable As BrirobexDataset.PRODUTOSDataTable) As Integer
            Return Me.Adapter.Update(dataTable)
        End Function

        ''' <summary>
        ''' Writes only the table that the adapter's mapping finds under the source name PRODUTOS;
        ''' other tables in the dataset are not touched.
        ''' </summary>
        Public Overloads Overridable Function Update(ByVal dataSet As BrirobexDataset) As Integer
            Return Me.Adapter.Update(dataSet, "PRODUTOS")
        End Function

        ''' <summary>
        ''' Wraps one row in a one-element array so the single-row case uses the array overload. The
        ''' row's RowState decides which command runs; an Unchanged row runs none and returns 0.
        ''' </summary>
        Public Overloads Overridable Function Update(ByVal dataRow As Global.System.Data.DataRow) As Integer
            Return Me.Adapter.Update(New Global.System.Data.DataRow() {dataRow})
        End Function

        ''' <summary>
        ''' Rows are sent in array order, each according to its own RowState. An empty array writes
        ''' nothing and returns 0.
        ''' </summary>
        Public Overloads Overridable Function Update(ByVal dataRows() As Global.System.Data.DataRow) As Integer
            Return Me.Adapter.Update(dataRows)
        End Function
        
    End Class
    
End Namespace

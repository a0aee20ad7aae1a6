' Registers a document series with the AT series web service for one document type, then records
' the result in the local database. The method runs a fixed sequence of steps. It asks the user to
' confirm and sets up the connection from certificate files next to the executable. It then
' validates the form fields and queries the series at the AT. After a second confirmation it sends
' the registration and finally runs a database transaction that stores the AT response and updates
' SerialDocType. A failed step shows an error, and from the document type checks onward also
' writes a log entry, then leaves the method. It relies on form state shared with the rest of the
' partial class: _modelContext for the SQL connection and transaction, _tiposDocumentosList for
' document types, _serial for the series record, and the TxtSerialCode and DtpSerialBeginDate
' controls.
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls
Imports BrirobexComponents

Partial Public Class FrmSerial
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' The series code comes from TxtSerialCode and the start date from DtpSerialBeginDate, not
    ''' from parameters. DocTypeID chooses the validation branch, DocTypeCode is matched against the
    ''' loaded document types and forms the SerialDocType key, and Start is sent to the AT as the
    ''' first sequence number.
    ''' </summary>
    Private Sub ATDocTypeSerialComunicate(ByVal DocTypeID As Integer, _
                                          ByVal DocTypeCode As String, _
                                          ByVal ATDocTypeCode As String, _
                                          ByVal ATCode As String, _
                                          ByVal Start As Long, _
                                          ByVal Counter As Long, _
                                          ByVal IsActive As Boolean)

        'Configuração do Utilizador
        Dim cs_ATUserCode As String = "666"

        'Configuração do WebService
        Dim cs_ATUserURL As String = "https://servicos.portaldasfinancas.gov.pt:422/SeriesWSService"
        ' The sub-user name, its password and the PFX password come from shared helper functions
        ' rather than from the form.
        Dim cs_ATSubUser As String = Funcoes_Partilhadas.GetSubUserAT
        Dim cs_ATSubUserPwd As String = Funcoes_Partilhadas.GetSubUserATpwd
        Dim cs_CertPFXpwd As String = Funcoes_Partilhadas.GetPWDCertPFX
        ' Both certificate names are bare file names here; further down they become full paths
        ' inside the application folder.
        Dim cs_CertPFXfileName As String = "999999990.pfx"
        Dim cs_CertCAfile As String = "ChaveCifraPublicaAT2027.cer"

        ' lVarUtilizador only prefixes the confirmation prompt with the sub-user name.
        Dim lVarUtilizador As String = cs_ATSubUser
        Dim cs_Msg As String = "[" & lVarUtilizador & "] Tem a certeza que deseja comunicar à AT a série para o tipo de documento " & DocTypeCode & "(" & ATDocTypeCode & ")?"
        ' Any answer other than Yes, including closing the dialog, stops the method before any
        ' connection object is created.
        If MessageBox.Show(cs_Msg, _
                           Application.ProductName, _
                           MessageBoxButtons.YesNo, _
                           MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then
            Exit Sub
        End If

        'Definir Directorio Base para ficheiros
        Dim currentFolder As String = Nothing
        ' currentFolder starts as Nothing, so this block runs on every call and the base folder is
        ' always the folder of the executing assembly.
        If IsNothing(currentFolder) Then
            ' CodeBase is a URI, so it goes through Uri.LocalPath to get a file system path before
            ' the folder name is taken from it.
            Try
                'Directorio base por defeito é o directorio da aplicação
                currentFolder = System.IO.Path.GetDirectoryName(New System.Uri(System.Reflection.Assembly.GetExecutingAssembly().CodeBase).LocalPath)
            Catch ex As Exception
                MessageBox.Show("Erro ao obter Directório Base de Aplicação!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try
        End If
        ' Path.Combine makes both certificate paths absolute, so they resolve against the
        ' application folder whatever the current working directory is.
        cs_CertCAfile = System.IO.Path.Combine(currentFolder, cs_CertCAfile)
        cs_CertPFXfileName = System.IO.Path.Combine(currentFolder, cs_CertPFXfileName)

        'Definir parâmetros de ligação
        Dim serviceParam As New TorviDex.Input.ServiceConnParam(cs_ATUserURL, _
                                                               cs_ATSubUser, _
                                                               cs_ATSubUserPwd, _
                                                               cs_CertCAfile, _
                                                               cs_CertPFXfileName, _
                                                               cs_CertPFXpwd)
        ' ServiceConnParam reports problems through its Errors text instead of throwing; any
        ' non-Nothing value stops the method before the proxy is built.
        If Not IsNothing(serviceParam.Errors) Then
            MessageBox.Show(serviceParam.Errors, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        'Dados de ligação a base de Dados (Não esquecer SqlConnection.Open())
        Dim dbParam As New TorviDex.Input.DatabaseConnParam(_modelContext.SqlConnection)

        'Criar Objeto de Ligação
        Dim proxy As New TorviDex.SeriesWSProxy(cs_ATUserCode, serviceParam, dbParam)
        ' The same proxy is used later for the query, the registration and the database update.
        ' Its Errors text is what gets shown when any of those calls fails.
        If Not IsNothing(proxy.Errors) Then
            MessageBox.Show(proxy.Errors, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        '1. validação prévia
        Dim cs_serieAT As String = TxtSerialCode.Text
        ' Trim makes a field that holds only spaces count as empty.
        If cs_serieAT.Trim.Length = 0 Then
            MessageBox.Show("O campo <Série> é obrigatório!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        ' Assigning Nothing to an enum variable gives it the enum's default value, and the
        ' registration request later receives that value as the series type.
        Dim serieTipo As TorviDex.SeriesWSProxy.SerieTipoEnum = Nothing
        ' Rebuilding the date at midnight drops the time of day, so the range check compares whole
        ' days only.
        Dim dataInicioPrevUtiliz As Date = New Date(DtpSerialBeginDate.Value.Year, DtpSerialBeginDate.Value.Month, DtpSerialBeginDate.Value.Day, 0, 0, 0)
        ' The allowed range runs from today to the same day one year ahead, with both ends
        ' included. If today is day D, then D and D plus one year pass, while D minus one day and
        ' D plus one year and one day are rejected.
        If (dataInicioPrevUtiliz < (New Date(Date.Now.Year, Date.Now.Month, Date.Now.Day, 0, 0, 0))) Or _
           (dataInicioPrevUtiliz > Date.Today.AddYears(1)) Then
            MessageBox.Show("O campo <DataInicioPrevUtiliz> está fora do intervalo permitido!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        'Corrigir o Tipo de documento antes de enviar para a AT
        If Brirobex.Model.DocumentoCbTable.TipoDocumentosEmissao.Contains(DocTypeID) Then
            ' IDs 9 and 19 are refused even though they are in the issuing list.
            If {9, 19}.Contains(DocTypeID) Then
                ' Every log entry from here on uses the same layout: the current user label, the
                ' date, the time, the form title, then an ERRO or INFO message.
                Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "ERRO - O Tipo de documento está descontinuado no Brirobex!")
                MessageBox.Show("O Tipo de documento está descontinuado no Brirobex!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            Else
                ' DocTypeCode is the value matched against the document type abbreviations and the
                ' prefix of the SerialDocType key, so a blank value is refused here.
                If DocTypeCode.Trim.Length = 0 Then
                    Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "ERRO - O campo <TipoDoc> é obrigatório!")
                    MessageBox.Show("O campo <TipoDoc> é obrigatório!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                Else

                    If IsNothing(ATCode) Then
                        ATCode = String.Empty
                    End If

                    ' Start must be a positive sequence number; zero or a negative value stops the
                    ' method with an error that is both logged and shown.
                    If Not IsNumeric(Start) Then
                        Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "ERRO - O campo <NumInicialSeq> é obrigatório e tem que ser numérico!")
                        MessageBox.Show("O campo <NumInicialSeq> é obrigatório e tem que ser numérico!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    ElseIf Start <= 0 Then
                        Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "ERRO - O campo <NumInicialSeq> é obrigatório e tem que ser superior a zero!")
                        MessageBox.Show("O campo <NumInicialSeq> é obrigatório e tem que ser superior a zero!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End If

                    'Validar DocType na Lista ATDocTypeList
                    Dim isFound As Boolean = False
                    ' DocTypeATID holds the AT document type found by the loop below and is used
                    ' for the query, the registration and the user messages.
                    Dim DocTypeATID As TorviDex.SeriesWSProxy.TipoDocEnum = Nothing
                    ' The first document type whose Abreviatura equals DocTypeCode exactly
                    ' (case-sensitive) and whose Codigo has an entry in
                    ' TorviDexDocTypeTranslator provides the authority's document type. A
                    ' matching abbreviation without a translator entry is skipped, and the search
                    ' carries on.
                    For Each nTipoDocumento As Brirobex.Model.TiposDocumentosTable In Me._tiposDocumentosList.Values
                        If DocTypeCode.Equals(nTipoDocumento.Abreviatura) Then
                            ' Codigo is converted to text and parsed into the TipoDocumento enum
                            ' before the translator lookup; Enum.Parse throws if the text matches
                            ' no member.
                            If Brirobex.Model.DocumentoCbTable.TorviDexDocTypeTranslator.Keys.Contains([Enum].Parse(GetType(Brirobex.Model.DocumentoCbTable.TipoDocumento), CStr(nTipoDocumento.Codigo.Value))) Then
                                DocTypeATID = Brirobex.Model.DocumentoCbTable.TorviDexDocTypeTranslator.Item([Enum].Parse(GetType(Brirobex.Model.DocumentoCbTable.TipoDocumento), CStr(nTipoDocumento.Codigo.Value)))
                                isFound = True
                                Exit For
                            End If
                        End If
                    Next nTipoDocumento
                    ' isFound stays False when the list is empty, when no abbreviation matches, or
                    ' when every matching entry lacks a translator key.
                    If Not isFound Then
                        Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "ERRO - O tipo de documento <" & DocTypeCode & "> não tem correspondência com os tipos de documento da AT!")
                        MessageBox.Show("O tipo de documento <" & DocTypeCode & "> não tem correspondência com os tipos de documento da AT!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End If
                    'Corrigir o Tipo de documento antes de enviar para a AT
                    '---------------------------------------------------------------------------------------------------

                    '2. Consultar a série
                    Dim parm_Consultar As New TorviDex.Input.SeriesConsultarParam(cs_serieAT, Nothing, Nothing, DocTypeATID, Nothing, Nothing, Nothing, Nothing, Nothing)

                    ' The query carries only the series code and the AT document type, with every
                    ' other filter left as Nothing. Like the connection parameters, it reports
                    ' construction problems through Errors.
                    If Not IsNothing(parm_Consultar.Errors) Then
                        Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "ERRO - " & parm_Consultar.Errors)
                        MessageBox.Show(parm_Consultar.Errors, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End If

                    '3. Consultar a série
                    Dim obj_Consultar As TorviDex.Output.SeriesResp = proxy.ConsultarSeries(parm_Consultar)
                    ' A Nothing response means the call itself failed, so the reason is read from
                    ' proxy.Errors rather than from a response.
                    If IsNothing(obj_Consultar) Then
                        Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "ERRO - " & proxy.Errors)
                        MessageBox.Show(proxy.Errors, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End If

                    ' The query result is checked in order: missing result block, a result code
                    ' other than 2002, then more than one series. Only when all three checks pass
                    ' does the Else branch run, with zero or one series.
                    If IsNothing(obj_Consultar.infoResultOper) Then
                        Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "ERRO - " & "Não foi possível obter o resultado da operação!")
                        MessageBox.Show("Não foi possível obter o resultado da operação!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    ElseIf Not (obj_Consultar.infoResultOper.codResultOper = 2002) Then
                        Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "ERRO - " & obj_Consultar.infoResultOper.codResultOper & ": " & obj_Consultar.infoResultOper.msgResultOper)
                        MessageBox.Show(obj_Consultar.infoResultOper.codResultOper & ": " & obj_Consultar.infoResultOper.msgResultOper, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    ElseIf Not IsNothing(obj_Consultar.infoSerie) AndAlso obj_Consultar.infoSerie.Length > 1 Then
                        Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "ERRO - " & "Erro na obtenção de infoSerie (incongruência > 1)!")
                        MessageBox.Show("Erro na obtenção de infoSerie (incongruência > 1)!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    Else
                        ' Nothing and an empty array both count as zero, so a new series goes
                        ' straight to the registration prompt. Exactly one returned series means
                        ' the AT already knows it, and the user must confirm again.
                        If (If(IsNothing(obj_Consultar.infoSerie), 0, obj_Consultar.infoSerie.Length) > 0) Then
                            'Continua registo
                            Dim cs_Msgbox As String = "A Série " & cs_serieAT & " para o Tipo de Documento" & DocTypeCode & "(" & DocTypeATID.ToString & ") já se encontra comunicada!"
                            ' Button2 makes No the default, so pressing Enter abandons the repeat
                            ' registration.
                            Dim confirmResult = Windows.Forms.MessageBox.Show(cs_Msgbox, "Confirma envio de pedido de registo?", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
                            If confirmResult <> Windows.Forms.DialogResult.Yes Then
                                Exit Sub
                            End If
                        End If

                        '4. Registar a série
                        Dim msg As String = "Confirma o registo da série " & cs_serieAT & " para o tipo de documento " & DocTypeCode & "(" & DocTypeATID.ToString & ")?"
                        ' Button3 makes Cancel the default. No and Cancel both end the method, and
                        ' only Yes sends the registration.
                        Dim result = Windows.Forms.MessageBox.Show(msg, "Confirmação", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button3)
                        If result = Windows.Forms.DialogResult.No Then
                            Exit Sub
                        ElseIf result = Windows.Forms.DialogResult.Cancel Then
                            Exit Sub
                        ElseIf result = Windows.Forms.DialogResult.Yes Then

                            'Registar série
                            Dim parm_Registar As New TorviDex.Input.SeriesRegistarParam(cs_serieAT, _
                                                                                       serieTipo, _
                                                                                       DocTypeATID, _
                                                                                       Start, _
                                                                                       dataInicioPrevUtiliz)

                            ' The registration request carries the series code, the series type,
                            ' the AT document type, Start as first number and the validated start
                            ' date. Problems in building it are reported through Errors before
                            ' anything is sent.
                            If Not IsNothing(parm_Registar.Errors) Then
                                Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "ERRO - " & parm_Registar.Errors)
                                MessageBox.Show(parm_Registar.Errors, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                                Exit Sub
                            End If

                            Dim obj_Registar As TorviDex.Output.SeriesResp = proxy.RegistaSerie(parm_Registar)
                            ' As with the query, a Nothing response means the call failed and
                            ' proxy.Errors holds the reason.
                            If IsNothing(obj_Registar) Then
                                Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "ERRO - " & proxy.Errors)
                                MessageBox.Show(proxy.Errors, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                                Exit Sub
                            End If

                            '5. Validação do status da operação
                            If IsNothing(obj_Registar.infoResultOper) Then
                                Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "ERRO - " & "Não foi possível obter o resultado da operação!")
                                MessageBox.Show("Não foi possível obter o resultado da operação!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                                Exit Sub
                            ElseIf Not (obj_Registar.infoResultOper.codResultOper = 2001) Then
                                Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "ERRO - " & obj_Registar.infoResultOper.codResultOper & ": " & obj_Registar.infoResultOper.msgResultOper)
                                MessageBox.Show(obj_Registar.infoResultOper.codResultOper & ": " & obj_Registar.infoResultOper.msgResultOper, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                                Exit Sub
                            ElseIf IsNothing(obj_Registar.infoSerie) Then
                                Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "ERRO - " & "Não foi possível obter o resultado da operação (infoSerie)!")
                                MessageBox.Show("Não foi possível obter o resultado da operação (infoSerie)!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                                Exit Sub
                            ElseIf Not (obj_Registar.infoSerie.Length = 1) Then
                                Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "ERRO - " & "Erro na obtenção de infoSerie (incongruência != 1)!")
                                MessageBox.Show("Erro na obtenção de infoSerie (incongruência != 1)!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                                Exit Sub
                            End If

                            '6. Atualizar Tabela de Séries
                            Dim mySqlTrans As SqlClient.SqlTransaction
                            ' The local transaction starts only after the AT has accepted the
                            ' registration. If it cannot start, nothing is written locally, while
                            ' the series remains registered at the AT.
                            Try
                                _modelContext.BeginTransaction()
                                ' mySqlTrans is the transaction held by _modelContext, and it is
                                ' handed to AtualizaBaseDados together with the registration
                                ' response.
                                mySqlTrans = _modelContext.SqlTransaction
                            Catch ex As Exception
                                Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "ERRO - " & "Erro ao iníciar Transação de Base de Dados (" & ex.Message & "!")
                                MessageBox.Show("Erro ao iníciar Transação de Base de Dados (" & ex.Message & "!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                                Exit Sub
                            End Try

                            'Efetuar a atualização na Tabela de Series
                            Dim myResult As Boolean = proxy.AtualizaBaseDados(obj_Registar, mySqlTrans)
                            ' A False result rolls the transaction back and shows proxy.Errors as
                            ' the cause.
                            If Not myResult Then
                                'Desfaz a operação
                                _modelContext.RollbackTransaction()
                                Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "ERRO - " & "Erro ao Atualizar Tabela de Séries (" & proxy.Errors & ")!")
                                MessageBox.Show("Erro ao Atualizar Tabela de Séries (" & proxy.Errors & ")!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                                Exit Sub
                            Else
                                'Atualizar ATCode
                                Dim cs_Q_UpdSerialDocType As String = "UPDATE SerialDocType " & _
                                                                      "SET ATCode = @ATCode, " & _
                                                                      "    IsActive = @IsActive, " & _
                                                                      "    IsDeleted = @IsDeleted " & _
                                                                      "WHERE Code = @Code"
                                Dim lb_Result As Boolean = False
                                Dim lh_Parameters As New Generic.Dictionary(Of SqlClient.SqlParameter, Object)
                                ' The ATCode column receives the validation code that the AT
                                ' returned for the registered series.
                                lh_Parameters.Add(New SqlClient.SqlParameter("@ATCode", SqlDbType.VarChar, 35), obj_Registar.infoSerie(0).codValidacaoSerie)
                                ' The series state sets both flags across the two Select blocks: A
                                ' gives active and not deleted, N gives inactive and deleted, and
                                ' F gives inactive and not deleted.
                                Select Case obj_Registar.infoSerie(0).estado
                                    Case "A"
                                        lh_Parameters.Add(New SqlClient.SqlParameter("@IsActive", SqlDbType.Bit), True)
                                    Case "N"
                                        lh_Parameters.Add(New SqlClient.SqlParameter("@IsActive", SqlDbType.Bit), False)
                                    Case "F"
                                        lh_Parameters.Add(New SqlClient.SqlParameter("@IsActive", SqlDbType.Bit), False)
                                End Select
                                Select Case obj_Registar.infoSerie(0).estado
                                    Case "A"
                                        lh_Parameters.Add(New SqlClient.SqlParameter("@IsDeleted", SqlDbType.Bit), False)
                                    Case "N"
                                        lh_Parameters.Add(New SqlClient.SqlParameter("@IsDeleted", SqlDbType.Bit), True)
                                    Case "F"
                                        lh_Parameters.Add(New SqlClient.SqlParameter("@IsDeleted", SqlDbType.Bit), False)
                                End Select

                                ' The row key joins the document type code and the series returned
                                ' by the AT with an @. For example, DocTypeCode FT and series A1
                                ' give FT@A1, within the parameter's 38-character size.
                                lh_Parameters.Add(New SqlClient.SqlParameter("@Code", SqlDbType.VarChar, 38), DocTypeCode + "@" + obj_Registar.infoSerie(0).serie)
                                ' ExecuteNonQuery returns the affected row count, and lb_Result is
                                ' checked afterwards as the flag for whether the statement ran; a
                                ' False flag rolls back the whole transaction.
                                Dim li_Result As Long = _modelContext.ExecuteNonQuery(cs_Q_UpdSerialDocType, lh_Parameters, lb_Result)
                                If Not lb_Result Then
                                    'Desfaz a operação
                                    _modelContext.RollbackTransaction()
                                    Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "ERRO - " & "Erro ao atualizar série na base de dados!")
                                    MessageBox.Show("Erro ao atualizar série na base de dados!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                                    Exit Sub
                                End If

                                ' Zero rows means no SerialDocType row has that key, and more than
                                ' one means the key matched several rows. Both cases undo the
                                ' whole transaction, including the series table update made by the
                                ' proxy.
                                If Not li_Result = 1 Then
                                    'Desfaz a operação
                                    _modelContext.RollbackTransaction()
                                    Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "ERRO - " & "Erro ao atualizar série na base de dados (!=1)!")
                                    MessageBox.Show("Erro ao atualizar série na base de dados (!=1)!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                                    Exit Sub
                                Else
                                    'Submeter Alterações
                                    Try
                                        ' The commit makes the series table update and the
                                        ' SerialDocType update permanent together; if the commit
                                        ' throws, a rollback is attempted and the error is shown.
                                        _modelContext.CommitTransaction()
                                    Catch ex As Exception
                                        'Desfaz a operação
                                        _modelContext.RollbackTransaction()
                                        Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "ERRO - " & "Erro ao submeter Transação (" & ex.Message & ")!")
                                        MessageBox.Show("Erro ao submeter Transação (" & ex.Message & ")!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                                        Exit Sub
                                    End Try
                                End If

                                'Marca como comunicada
                                _serial.ATCode = 1
                                ' Saving only the ATCode column marks the series as communicated.
                                ' This runs after the commit, so a failed save leaves the
                                ' committed rows and the AT registration in place and is reported
                                ' only as a warning.
                                If _serial.Save("ATCode") = False Then
                                    _modelContext.LogException(_modelContext.LastException)
                                    Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "ERRO - " & "Erro ao comunicar Série!")
                                    MessageBox.Show("Erro ao comunicar Série!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                    Exit Sub
                                Else

                                    ' The success message and log entry read the series, the AT
                                    ' document type and the validation code from the first
                                    ' infoSerie entry, which the earlier check ensures is the only
                                    ' one.
                                    MessageBox.Show("Série [" & obj_Registar.infoSerie.First.serie & "] para o tipo de documento [" & DocTypeCode & " (" & obj_Registar.infoSerie.First.tipoDoc & ")] comunicada com sucesso e com o código [" & obj_Registar.infoSerie.First.codValidacaoSerie & "]", _
                                        Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "INFO - " & "Série [" & obj_Registar.infoSerie.First.serie & "] para o tipo de documento [" & DocTypeCode & " (" & obj_Registar.infoSerie.First.tipoDoc & ")] comunicada com sucesso e com o código [" & obj_Registar.infoSerie.First.codValidacaoSerie & "]")

                                End If

                            End If

                        End If
                    End If
                End If
            End If
        Else
            ' Reached when DocTypeID is not an issuing type; the proxy already exists at this
            ' point, but no query or registration has been sent to the AT.
            Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "ERRO - O Tipo de documento não é um tipo de documento de emissão!")
            MessageBox.Show("O Tipo de documento não é um tipo de documento de emissão!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

    End Sub

End Class

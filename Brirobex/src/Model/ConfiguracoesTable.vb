' Maps one row of the configuracoes table onto typed properties (mostly nullable flags, decimals
' and strings) on top of AbstractEntity. The constructor hands the model context and up to two key
' values to the base class. TableMetaSetup overrides a base hook and describes the table to the
' base: its name, its auto key ID, a maximum length for each string column and a precision entry
' for each decimal column. The metadata refers to columns by the property names, so those names
' are the link between the two halves of the class.
Namespace Model
''' <summary>
''' Each public property is expected to line up with a column of the same name, because the metadata
''' in TableMetaSetup refers to columns only by these name strings.
''' </summary>
Public Class ConfiguracoesTable
    Inherits AbstractEntity

    ''' <summary>
    ''' Backing field for ID, kept explicit so the setter can be narrower than the getter.
    ''' </summary>
    Private _ID As Integer
    ''' <summary>
    ''' Any caller can read ID, but only this class and classes derived from it can assign it, since
    ''' the setter is Protected; TableMetaSetup names it as the key and marks it auto.
    ''' </summary>
    Public Property ID As Integer
        Get
            Return _ID
        End Get
        Protected Set(ByVal value As Integer)
            _ID = value
        End Set
    End Property
    ''' <summary>
    ''' Flags are Boolean? so an unset column (Nothing) stays distinct from an explicit False;
    ''' callers must handle all three states rather than test the value directly.
    ''' </summary>
    Public Property Usar_Planning As Boolean?
    Public Property Usar_Agravamentos As Boolean?
    Public Property AgrDimensionaisMin As Decimal?
    Public Property Ins_Abrev_Docs As Boolean?
    Public Property Ins_Ano_Docs As Boolean?
    Public Property Var_Peso_Vidro As Decimal?
    Public Property Vd_Duplo_Base As String
    Public Property Caixa_base As String
    Public Property Vd_Duplo_Preco_Base As Decimal?
    Public Property AllowZcut As Boolean?
    Public Property Forca_Vertical As Boolean?
    Public Property Forca_Horizontal As Boolean?
    Public Property Horizontal_Vertical As Boolean?
    Public Property Mostra_Medidas As Boolean?
    Public Property Mostra_Posicao As Boolean?
    Public Property Mostra_OP As Boolean?
    Public Property Mostra_Numeracao As Boolean?
    Public Property Maquina_Esquerda As Boolean?
    Public Property Maquina_Direita As Boolean?
    Public Property Forca_Tamanho As Boolean?
    Public Property AgrEnergetico As Decimal?
    Public Property LocReports As String
    Public Property LocReportsExpress As String
    Public Property Vd_Triplo_Base As String
    Public Property Caixa_Trp_Base As String
    Public Property Vd_Trp_Preco_Base As Decimal?
    Public Property ArtigoLivre As String
    Public Property LigarContabilidade As Boolean?
    Public Property AreaVSmin As Decimal?
    Public Property AreaVTmin As Decimal?
    Public Property ExportCurso As Boolean?
    Public Property Actualiza_Automatico As Boolean?
    Public Property BuildID As String
    Public Property Pasta_Actual As String
    Public Property dta As String
    Public Property dtv As String
    Public Property dti As String
    Public Property Desbloquear As String
    ''' <summary>
    ''' The four properties with "= False" (DesbloqueiaCurso, Controla_Stock_Compra, ArredondaCm,
    ''' TConhece) start as False on a new instance instead of Nothing, unless something assigns them
    ''' afterwards.
    ''' </summary>
    Public Property DesbloqueiaCurso As Boolean? = False
    Public Property Contabilidade As String
    Public Property ContPath As String
    Public Property Controla_Stock_Compra As Boolean? = False
    Public Property SDLotes As Boolean?
    Public Property PrintDocSeccao As Boolean?
    Public Property PCorte As Boolean?
    Public Property PDuplo As Boolean?
    Public Property PTempera As Boolean?
    Public Property VID As String
    Public Property CEmitir As String
    Public Property ImgProds As String
    Public Property strInforap As String
    Public Property GravaCurso As Boolean?
    Public Property IIO As Boolean?
    Public Property ArredondaCm As Boolean? = False
    Public Property TConhece As Boolean? = False
    Public Property MinTemperado As Decimal?
    ''' <summary>
    ''' The Integer? companions of the LimAgr decimals get no precision entry in TableMetaSetup;
    ''' only the Decimal? properties are listed there.
    ''' </summary>
    Public Property AgrAMVS As Integer?
    Public Property LimAgrAMVS As Decimal?
    Public Property AgrAMVD As Integer?
    Public Property LimAgrAMVD As Decimal?
    Public Property AgrAMVT As Integer?
    Public Property LimAgrAMVT As Decimal?
    Public Property AgrAMVTMP As Integer?
    Public Property LimAgrAMVTMP As Decimal?
    Public Property AgravaWorks As Boolean?
    Public Property DescontosTotais As Boolean?
    Public Property AgravaAcum As Boolean?
    Public Property ArredondaCmWorks As Boolean?
    Public Property GravaLinhaCurso As Boolean?
    Public Property DescontosTProd As Boolean?
    Public Property PrintOpt As Boolean?
    Public Property PdfPrinter As String
    Public Property CreditPass As String
    Public Property DesbloqueiaCliente As String
    Public Property AreaMinPrecoBase As Boolean?
    Public Property BloqCliAutoLmCredito As Boolean?
    Public Property PassConfs As String
    Public Property PassEditDoc As String
    Public Property Corta_Vidros_Extra As Boolean?
    Public Property Usar_Lote_Interno As Boolean?
    Public Property Percent_Extra As Integer?
    Public Property FS_Paga As Boolean?
    Public Property CGuiasWBS As Boolean?

    Public Property SubUserAT As String
    Public Property SubUserATpwd As String
    Public Property pwdCertPFX As String
    Public Property SMTP As String
    Public Property FROMEMAIL As String
    Public Property USERNAME As String
    Public Property USERPASS As String
    Public Property EMAILNOTIFICAR As String
    Public Property NOTIFICACHEQUES As String
    Public Property NOTIFICALETRAS As String
    Public Property BD_updateServer As String
    Public Property BD_updateFileName As String
    Public Property BD_changesFileName As String
    Public Property BD_updateUserName As String
    Public Property BD_updatePassword As String
    Public Property EMAILNOTIFICARSEPA As String
    Public Property RincaoTotal As Boolean?
    Public Property BD_changesFileNameOptiview As String
    Public Property BD_updateFileNameOptiview As String
    Public Property Actualiza_Optiview As Boolean?
    Public Property CobraDiario As String
    Public Property CobrancasDiarias As Boolean?
    Public Property Pasta_Emails_Enviados As String
    Public Property CobraSemanal As String
    Public Property CobrancasSemanais As Boolean?
    ''' <summary>
    ''' SmtpPort is Short?, so it holds values up to 32767 and gets no text-size or precision entry.
    ''' </summary>
    Public Property SmtpPort As Short?
    Public Property SmtpSsl As Boolean?
    Public Property BccEmail As String
    Public Property MoedaSec As String

    ''' <summary>
    ''' Both key arguments default to Nothing and are passed straight to the base constructor along
    ''' with the model context; the meaning of id and id2 is defined by AbstractEntity.
    ''' </summary>
    Public Sub New(ByVal modelContext As ModelContext, Optional ByVal id As Object = Nothing, Optional ByVal id2 As Object = Nothing)
        MyBase.New(modelContext, id, id2)
    End Sub

    ''' <summary>
    ''' Fills the base-class metadata: the table name, the key column and whether the key is auto,
    ''' then per-column sizes. Keys in the size dictionaries must match the property names exactly,
    ''' for example "Caixa_base" with a lowercase b.
    ''' </summary>
    Protected Overrides Sub TableMetaSetup()
        'Tabela
        MyBase.TableName = "configuracoes"
        ' The key is the ID column, matching the ID property whose setter is Protected.
        MyBase.TableKey = "ID"
        MyBase.TableIsKeyAuto = True

        'Largura de campos
        MyBase.TableFieldTextSizes.Add("Vd_Duplo_Base", 30)
        ' There are 47 text-size entries, one for every String property in the class. A property
        ' added as String needs its own entry here, and the listed width is the maximum length the
        ' metadata records for that column.
        MyBase.TableFieldTextSizes.Add("Caixa_base", 30)
        MyBase.TableFieldTextSizes.Add("LocReports", 160)
        MyBase.TableFieldTextSizes.Add("LocReportsExpress", 160)
        MyBase.TableFieldTextSizes.Add("Vd_Triplo_Base", 30)
        MyBase.TableFieldTextSizes.Add("Caixa_Trp_Base", 30)
        MyBase.TableFieldTextSizes.Add("ArtigoLivre", 30)
        MyBase.TableFieldTextSizes.Add("BuildID", 25)
        MyBase.TableFieldTextSizes.Add("Pasta_Actual", 255)
        ' dta, dtv and dti each get width 10, the same as NOTIFICACHEQUES, NOTIFICALETRAS,
        ' CobraDiario and CobraSemanal.
        MyBase.TableFieldTextSizes.Add("dta", 10)
        MyBase.TableFieldTextSizes.Add("dtv", 10)
        MyBase.TableFieldTextSizes.Add("dti", 10)
        MyBase.TableFieldTextSizes.Add("Desbloquear", 100)
        MyBase.TableFieldTextSizes.Add("Contabilidade", 50)
        MyBase.TableFieldTextSizes.Add("ContPath", 200)
        MyBase.TableFieldTextSizes.Add("VID", 50)
        MyBase.TableFieldTextSizes.Add("strInforap", 150)
        MyBase.TableFieldTextSizes.Add("CEmitir", 50)
        MyBase.TableFieldTextSizes.Add("ImgProds", 150)
        MyBase.TableFieldTextSizes.Add("PdfPrinter", 150)
        MyBase.TableFieldTextSizes.Add("CreditPass", 30)
        MyBase.TableFieldTextSizes.Add("DesbloqueiaCliente", 30)
        MyBase.TableFieldTextSizes.Add("PassConfs", 30)
        MyBase.TableFieldTextSizes.Add("PassEditDoc", 30)
        MyBase.TableFieldTextSizes.Add("SubUserAT", 15)
        MyBase.TableFieldTextSizes.Add("SubUserATpwd", 50)
        MyBase.TableFieldTextSizes.Add("pwdCertPFX", 50)
        MyBase.TableFieldTextSizes.Add("SMTP", 150)
        MyBase.TableFieldTextSizes.Add("FROMEMAIL", 150)
        MyBase.TableFieldTextSizes.Add("USERNAME", 150)
        MyBase.TableFieldTextSizes.Add("USERPASS", 50)
        ' EMAILNOTIFICAR, EMAILNOTIFICARSEPA and Pasta_Emails_Enviados share the largest width
        ' here, 550, which is well above the 150 given to the single-address fields FROMEMAIL and
        ' BccEmail.
        MyBase.TableFieldTextSizes.Add("EMAILNOTIFICAR", 550)
        MyBase.TableFieldTextSizes.Add("NOTIFICACHEQUES", 10)
        MyBase.TableFieldTextSizes.Add("NOTIFICALETRAS", 10)
        MyBase.TableFieldTextSizes.Add("BD_updateServer", 50)
        MyBase.TableFieldTextSizes.Add("BD_updateFileName", 150)
        MyBase.TableFieldTextSizes.Add("BD_changesFileName", 150)
        MyBase.TableFieldTextSizes.Add("BD_updateUserName", 50)
        MyBase.TableFieldTextSizes.Add("BD_updatePassword", 50)
        MyBase.TableFieldTextSizes.Add("EMAILNOTIFICARSEPA", 550)
        MyBase.TableFieldTextSizes.Add("BD_changesFileNameOptiview", 150)
        MyBase.TableFieldTextSizes.Add("BD_updateFileNameOptiview", 150)
        MyBase.TableFieldTextSizes.Add("CobraDiario", 10)
        MyBase.TableFieldTextSizes.Add("Pasta_Emails_Enviados", 550)
        MyBase.TableFieldTextSizes.Add("CobraSemanal", 10)
        MyBase.TableFieldTextSizes.Add("BccEmail", 150)
        ' MoedaSec has the smallest width, 3. A four-character value would be longer than the
        ' declared size.
        MyBase.TableFieldTextSizes.Add("MoedaSec", 3)

        'Precisao de campos decimais
        MyBase.TableFieldDecimalSizes.Add("AgrDimensionaisMin", 18.2D)
        ' The Decimal value 18.2D is the same for all 12 entries, one for each Decimal? property.
        ' New decimal columns follow this same pattern of name plus 18.2D.
        MyBase.TableFieldDecimalSizes.Add("Var_Peso_Vidro", 18.2D)
        MyBase.TableFieldDecimalSizes.Add("Vd_Duplo_Preco_Base", 18.2D)
        MyBase.TableFieldDecimalSizes.Add("AgrEnergetico", 18.2D)
        MyBase.TableFieldDecimalSizes.Add("Vd_Trp_Preco_Base", 18.2D)
        MyBase.TableFieldDecimalSizes.Add("AreaVSmin", 18.2D)
        MyBase.TableFieldDecimalSizes.Add("AreaVTmin", 18.2D)
        MyBase.TableFieldDecimalSizes.Add("MinTemperado", 18.2D)
        MyBase.TableFieldDecimalSizes.Add("LimAgrAMVS", 18.2D)
        MyBase.TableFieldDecimalSizes.Add("LimAgrAMVD", 18.2D)
        MyBase.TableFieldDecimalSizes.Add("LimAgrAMVT", 18.2D)
        ' The last precision entry; the Integer? and Short? properties are left out of this
        ' dictionary.
        MyBase.TableFieldDecimalSizes.Add("LimAgrAMVTMP", 18.2D)

    End Sub

End Class
End Namespace

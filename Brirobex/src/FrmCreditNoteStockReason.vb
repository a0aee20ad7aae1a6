Public Class FrmCreditNoteStockReason

#Region " Variables / Constructors "

    Private _quantity As Decimal
    Private _reasonsText As String

    Public Sub New(ByVal quantity As Decimal, ByVal reasonsText As String)

        ' This call is required by the designer.
        InitializeComponent()

        _quantity = quantity
        _reasonsText = reasonsText

    End Sub

#End Region

#Region " Properties "

    Public ReadOnly Property Quantity() As Decimal
        Get
            Return _quantity
        End Get
    End Property

    Public ReadOnly Property ReasonsText() As String
        Get
            Return _reasonsText
        End Get
    End Property

#End Region

    ''' <summary>
    ''' The total is formatted with "." like the running sum, so Submit can compare the two as text.
    ''' </summary>
    Private Sub FrmCreditNoteStockReason_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Mostrar quantidade total
        LblQuantityTotal.Text = _quantity.ToString.Replace(",", ".")

        ' Inicializar controlos com os motivos e quantidades
        Dim arrRows() As String = _reasonsText.Split(New Char() {ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)

        For Each sRow As String In arrRows

            ' Rows without "@", including empty ones, are ignored.
            If sRow.IndexOf("@") <> -1 Then
                Dim tmpArr() As String = sRow.Split(New Char() {"@"c}, 2)

                DgvReason.Rows.Add(tmpArr(0), tmpArr(1))
            End If

        Next

        ' Calcular a quantidade apurada a partir dos motivos carregados
        DgvReason_CellEndEdit(DgvReason, Nothing)

    End Sub

    ''' <summary>
    ''' Cancel clears both values, so callers reading them afterwards get 0 and an empty text.
    ''' </summary>
    Private Sub BtnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancel.Click

        ' Colocar valores a 0
        _quantity = 0
        _reasonsText = String.Empty

        ' Definir resultado (sair sem alterar)
        Me.DialogResult = Windows.Forms.DialogResult.Cancel

    End Sub

    ''' <summary>
    ''' Saving needs the running sum's text to equal the total's text exactly. If they differ,
    ''' nothing happens and the dialog stays open.
    ''' </summary>
    Private Sub BtnSubmit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSubmit.Click

        ' Verificar se a quantidade apurada coincide com o total a ter da linha da nota de crédito!
        If LblQuantity.Text = LblQuantityTotal.Text Then
            ' Preencher a quantidade apurada para retorno (por precaução, substituir . por , para evitar erros)
            _quantity = CDec(LblQuantity.Text.Replace(".", ","))

            ' Colocar motivos apurados a branco
            _reasonsText = String.Empty

            For Each oDgvRow As DataGridViewRow In DgvReason.Rows

                ' Só adicionar motivos quando não sejam nulos!
                If Not IsNothing(oDgvRow.Cells(0).Value) And Not IsDBNull(oDgvRow.Cells(0).Value) And Not IsNothing(oDgvRow.Cells(1).Value) And Not IsDBNull(oDgvRow.Cells(1).Value) Then
                    ' Each line is quantity@reason with a "," decimal, e.g. "1,5@Partido", and
                    ' lines are joined by CRLF.
                    _reasonsText = _reasonsText & oDgvRow.Cells(0).Value.ToString.Replace(".", ",") & "@" & oDgvRow.Cells(1).Value & vbCrLf
                End If

            Next

            ' Apagar eventuais linhas extra no final ( linhas vazias )
            _reasonsText = _reasonsText.TrimEnd(ControlChars.Cr, ControlChars.Lf)

            ' Definir resultado (OK)
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If

    End Sub

    Private Sub DgvReason_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DgvReason.CellEndEdit

        ' Somar as quantidades inseridas e a zero caso coluna quantidade seja nulo ou não numérico
        Dim totalQuantity As Decimal = 0

        For Each oDgvRow As DataGridViewRow In DgvReason.Rows

            ' A row with a non-numeric quantity or no reason adds nothing, so the empty new row is
            ' skipped.
            If IsNumeric(oDgvRow.Cells(0).Value) And Not IsNothing(oDgvRow.Cells(1).Value) And Not IsDBNull(oDgvRow.Cells(1).Value) Then
                ' Somar quantidades
                If oDgvRow.Cells(0).Value > 0 And oDgvRow.Cells(1).Value.ToString.Trim.Length > 0 Then
                    ' CDec parses with the current culture, so this expects "," as the decimal
                    ' separator.
                    totalQuantity += CDec(oDgvRow.Cells(0).Value.ToString.Replace(".", ","))
                End If
            End If

        Next

        ' Mostrar novo valor apurada
        LblQuantity.Text = totalQuantity.ToString.Replace(",", ".")

    End Sub
End Class

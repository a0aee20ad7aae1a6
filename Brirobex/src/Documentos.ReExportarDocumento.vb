Imports System.Data.SqlClient
Imports DevComponents.DotNetBar
Imports RenmeVo

Partial Public Class Documentos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Re-marks one document for export. For the header row in DOCUMENTO_CB and its lines in
    ''' DOCUMENTO_LN, it clears every export flag and code, then sets the single flag and code that
    ''' belong to the document type. The same key value finds the header by CODIGO_AUTO and the
    ''' lines by CODIGO.
    ''' </summary>
    Private Function ReExportarDocumento(ByVal CodDocumento As String)
        ' Declared before the Try and set to Nothing so that the Finally block can refer to this
        ' variable whichever path the Try takes.
        Dim cn As SqlConnection = Nothing
        Dim Msg As String = String.Empty
        ' One SqlCommand carries every statement of a call. Between steps only its CommandText
        ' changes, so the parameter, connection and command type set earlier carry over to later
        ' statements, including the DocumentExport update after the Select.
        Dim cmd As SqlCommand
        ' The connection string is read from application settings on each call.
        Dim ConnStr As String = My.Settings.BrirobexConnectionString
        ' The statements run one after another with no transaction, so each update is committed on
        ' its own. If one fails, the updates already run stay applied, and the rest of the branch
        ' is skipped.
        Try
            ' The constructor only takes the connection string. The server is first contacted at
            ' the cn.Open inside the matching branch of the Select.
            cn = New SqlConnection(ConnStr)
            ' The command starts with no text and no connection. Each branch supplies both before
            ' its first ExecuteNonQuery.
            cmd = New SqlCommand
            ' The single parameter is added once and stays in the collection while CommandText is
            ' swapped, so all four statements of a branch bind the same key. A Nothing argument is
            ' sent as an empty string rather than as a null value.
            cmd.Parameters.AddWithValue("@CodDocumento", If(CodDocumento, String.Empty))
            ' The document type comes from the form's text box, not from the row being updated, so
            ' the box must belong to the document whose key is passed in. Matching is on the exact
            ' text: padding or leading zeros match no case, and then nothing is updated. Several
            ' types share a target: FT for 1, 14 and 33; GRM for 7 and 16; GT for 8 and 22; NTD
            ' for 10 and 17; NTC for 11, 18 and 34; VND for 13 and 24; DEV for 19 and 20.
            Select Case Tipo_DocTextBox.Text
                ' Types "1" and "33" share this branch and end marked under Export_FT and CodFT,
                ' the same target as type "14". Each branch below follows the same four steps:
                ' clear the header, mark the header, clear the lines, mark the lines.
                Case "1", "33"
                    ' SqlCommand already defaults to CommandType.Text, so this assignment,
                    ' repeated before every statement, changes nothing at run time. The statements
                    ' are plain SQL whose @CodDocumento placeholder is filled from the shared
                    ' parameter.
                    cmd.CommandType = CommandType.Text
                    ' Clearing has to come before setting, in both tables. This statement zeroes
                    ' every export flag and empties every code column, and the next one sets only
                    ' the pair for this type. Running them in the other order would wipe the mark
                    ' just set and leave the document unmarked for every target.
                    cmd.CommandText = "UPDATE DOCUMENTO_CB SET Export_GRM = '0',CodGRM='',Export_GT = '0',CodGT='',Export_GTO = '0',CodGTO='',Export_OP = '0',CodOP='',Export_OPNC = '0',CodOPNC='',Export_OPM = '0',CodOPM='',Export_FT = '0',CodFT='',Export_ORC = '0',CodORC='',Export_OPMT = '0',CodOPMT='',Export_NTD = '0',CodNTD='',Export_NTC = '0',CodNTC='',Export_VND = '0',CodVND='',Export_DEV = '0',CodDEV='',Export_EMP = '0',CodEMP='',Export_ENC = '0',CodENC='',Export_NC = '0',Cod_NC='' WHERE CODIGO_AUTO = @CodDocumento"
                    ' ExecuteNonQuery needs a Connection on the command. The later reassignments
                    ' in this branch point at the same cn and change nothing.
                    cmd.Connection = cn
                    ' Every branch opens the connection at this same step, just before its first
                    ' statement. Each branch must open it exactly once, because opening a
                    ' SqlConnection that is already open throws InvalidOperationException. A type
                    ' that matches no case never opens the connection.
                    cn.Open()
                    ' The row count that ExecuteNonQuery returns is discarded. A key that matches
                    ' no header row updates zero rows here, and the branch goes on without notice.
                    ' The quoted '0' and '' literals rely on SQL Server converting them to each
                    ' column's type.
                    cmd.ExecuteNonQuery()

                    cmd.CommandType = CommandType.Text
                    ' The code column takes the row's own Codigo value. After this statement the
                    ' header's flag for this target is 1 and its code equals its document code;
                    ' every other pair stays cleared.
                    cmd.CommandText = "UPDATE DOCUMENTO_CB SET Export_FT = 1, CodFT = Codigo WHERE CODIGO_AUTO = @CodDocumento"
                    cmd.Connection = cn
                    ' This runs after the reset, so the header finishes with exactly one flag at 1
                    ' among the sixteen pairs the reset lists. Example: a header keyed 1050 whose
                    ' Codigo is 'F001' ends with Export_FT 1, CodFT 'F001', and every other code
                    ' column empty.
                    cmd.ExecuteNonQuery()

                    cmd.CommandType = CommandType.Text
                    ' This is the same reset as for the header, applied to every line whose CODIGO
                    ' equals the key. A document with no lines updates zero rows, with no error.
                    cmd.CommandText = "UPDATE DOCUMENTO_LN SET Export_GRM = '0',CodGRM='',Export_GT = '0',CodGT='',Export_GTO = '0',CodGTO='',Export_OP = '0',CodOP='',Export_OPNC = '0',CodOPNC='',Export_OPM = '0',CodOPM='',Export_FT = '0',CodFT='',Export_ORC = '0',CodORC='',Export_OPMT = '0',CodOPMT='',Export_NTD = '0',CodNTD='',Export_NTC = '0',CodNTC='',Export_VND = '0',CodVND='',Export_DEV = '0',CodDEV='',Export_EMP = '0',CodEMP='',Export_ENC = '0',CodENC='',Export_NC = '0',Cod_NC='' WHERE CODIGO = @CodDocumento"
                    cmd.Connection = cn
                    ' The header steps never touch DOCUMENTO_LN. Doing the two line steps before
                    ' the two header steps would give the same end state, as long as each table
                    ' keeps its reset ahead of its mark.
                    cmd.ExecuteNonQuery()

                    With cmd
                        .CommandType = CommandType.Text
                        ' The code column gets the header's CODIGO through a subquery, so every
                        ' line receives the header's code rather than a value of its own. If no
                        ' header row has this CODIGO_AUTO, the subquery yields NULL: the line
                        ' codes become NULL while the flag is still set to 1. If several header
                        ' rows match, SQL Server raises an error for a subquery returning more
                        ' than one value, and control goes to the Catch.
                        .CommandText = "UPDATE DOCUMENTO_LN SET Export_FT = 1, CodFT = (SELECT CODIGO FROM DOCUMENTO_CB WHERE CODIGO_AUTO = @CodDocumento) WHERE CODIGO = @CodDocumento"
                        .Connection = cn
                    End With
                    ' Neither header statement writes CODIGO, so the value copied into the lines
                    ' is the header's CODIGO as it stood before the call. Example: with three
                    ' lines under the key, all three end with Export_FT 1 and the same CodFT.
                    cmd.ExecuteNonQuery()

                ' Type "3" ends marked under Export_OP and CodOP in the header and its lines.
                Case "3"
                    cmd.CommandType = CommandType.Text
                    cmd.CommandText = "UPDATE DOCUMENTO_CB SET Export_GRM = '0',CodGRM='',Export_GT = '0',CodGT='',Export_GTO = '0',CodGTO='',Export_OP = '0',CodOP='',Export_OPNC = '0',CodOPNC='',Export_OPM = '0',CodOPM='',Export_FT = '0',CodFT='',Export_ORC = '0',CodORC='',Export_OPMT = '0',CodOPMT='',Export_NTD = '0',CodNTD='',Export_NTC = '0',CodNTC='',Export_VND = '0',CodVND='',Export_DEV = '0',CodDEV='',Export_EMP = '0',CodEMP='',Export_ENC = '0',CodENC='',Export_NC = '0',Cod_NC='' WHERE CODIGO_AUTO = @CodDocumento"
                    cmd.Connection = cn
                    ' Open comes after the first command text is assigned but before it runs. If
                    ' Open throws, neither table has been touched and the document keeps whatever
                    ' marks it had.
                    cn.Open()
                    cmd.ExecuteNonQuery()

                    cmd.CommandType = CommandType.Text
                    ' Only Export_OP and CodOP change here. The other fifteen pairs keep the '0'
                    ' flag and empty code the reset just gave them.
                    cmd.CommandText = "UPDATE DOCUMENTO_CB SET Export_OP = 1, CodOP = Codigo WHERE CODIGO_AUTO = @CodDocumento"
                    cmd.Connection = cn
                    cmd.ExecuteNonQuery()

                    cmd.CommandType = CommandType.Text
                    cmd.CommandText = "UPDATE DOCUMENTO_LN SET Export_GRM = '0',CodGRM='',Export_GT = '0',CodGT='',Export_GTO = '0',CodGTO='',Export_OP = '0',CodOP='',Export_OPNC = '0',CodOPNC='',Export_OPM = '0',CodOPM='',Export_FT = '0',CodFT='',Export_ORC = '0',CodORC='',Export_OPMT = '0',CodOPMT='',Export_NTD = '0',CodNTD='',Export_NTC = '0',CodNTC='',Export_VND = '0',CodVND='',Export_DEV = '0',CodDEV='',Export_EMP = '0',CodEMP='',Export_ENC = '0',CodENC='',Export_NC = '0',Cod_NC='' WHERE CODIGO = @CodDocumento"
                    cmd.Connection = cn
                    cmd.ExecuteNonQuery()

                    With cmd
                        .CommandType = CommandType.Text
                        ' The one parameter is used twice: inside the subquery against
                        ' DOCUMENTO_CB.CODIGO_AUTO, and in the outer filter against
                        ' DOCUMENTO_LN.CODIGO.
                        .CommandText = "UPDATE DOCUMENTO_LN SET Export_OP = 1, CodOP = (SELECT CODIGO FROM DOCUMENTO_CB WHERE CODIGO_AUTO = @CodDocumento) WHERE CODIGO = @CodDocumento"
                        .Connection = cn
                    End With
                    ' A second call for the same key and type ends in the same state as the first.
                    ' Its reset wipes the OP pair before setting it again.
                    cmd.ExecuteNonQuery()

                ' Type "4" ends marked under Export_OPM and CodOPM.
                Case "4"

                    cmd.CommandType = CommandType.Text
                    cmd.CommandText = "UPDATE DOCUMENTO_CB SET Export_GRM = '0',CodGRM='',Export_GT = '0',CodGT='',Export_GTO = '0',CodGTO='',Export_OP = '0',CodOP='',Export_OPNC = '0',CodOPNC='',Export_OPM = '0',CodOPM='',Export_FT = '0',CodFT='',Export_ORC = '0',CodORC='',Export_OPMT = '0',CodOPMT='',Export_NTD = '0',CodNTD='',Export_NTC = '0',CodNTC='',Export_VND = '0',CodVND='',Export_DEV = '0',CodDEV='',Export_EMP = '0',CodEMP='',Export_ENC = '0',CodENC='',Export_NC = '0',Cod_NC='' WHERE CODIGO_AUTO = @CodDocumento"
                    cmd.Connection = cn
                    ' This one Open serves the remaining three statements of the branch and the
                    ' DocumentExport update after the Select.
                    cn.Open()
                    cmd.ExecuteNonQuery()

                    cmd.CommandType = CommandType.Text
                    ' CodOPM takes the value Codigo holds at the moment of this update. If that
                    ' Codigo is NULL, CodOPM becomes NULL while Export_OPM is still 1.
                    cmd.CommandText = "UPDATE DOCUMENTO_CB SET Export_OPM = 1, CodOPM = Codigo WHERE CODIGO_AUTO = @CodDocumento"
                    cmd.Connection = cn
                    cmd.ExecuteNonQuery()

                    cmd.CommandType = CommandType.Text
                    cmd.CommandText = "UPDATE DOCUMENTO_LN SET Export_GRM = '0',CodGRM='',Export_GT = '0',CodGT='',Export_GTO = '0',CodGTO='',Export_OP = '0',CodOP='',Export_OPNC = '0',CodOPNC='',Export_OPM = '0',CodOPM='',Export_FT = '0',CodFT='',Export_ORC = '0',CodORC='',Export_OPMT = '0',CodOPMT='',Export_NTD = '0',CodNTD='',Export_NTC = '0',CodNTC='',Export_VND = '0',CodVND='',Export_DEV = '0',CodDEV='',Export_EMP = '0',CodEMP='',Export_ENC = '0',CodENC='',Export_NC = '0',Cod_NC='' WHERE CODIGO = @CodDocumento"
                    cmd.Connection = cn
                    cmd.ExecuteNonQuery()

                    With cmd
                        .CommandType = CommandType.Text
                        ' Only lines whose CODIGO equals the key receive the flag. Lines with any
                        ' other CODIGO are not touched by either line statement.
                        .CommandText = "UPDATE DOCUMENTO_LN SET Export_OPM = 1, CodOPM = (SELECT CODIGO FROM DOCUMENTO_CB WHERE CODIGO_AUTO = @CodDocumento) WHERE CODIGO = @CodDocumento"
                        .Connection = cn
                    End With
                    ' If an earlier call marked this document under another target, for instance
                    ' OP through type 3, the reset ahead of this step has removed that mark. Only
                    ' the OPM pair remains set when the branch ends.
                    cmd.ExecuteNonQuery()

                ' Type "5" ends marked under Export_OPNC and CodOPNC.
                Case "5"

                    cmd.CommandType = CommandType.Text
                    cmd.CommandText = "UPDATE DOCUMENTO_CB SET Export_GRM = '0',CodGRM='',Export_GT = '0',CodGT='',Export_GTO = '0',CodGTO='',Export_OP = '0',CodOP='',Export_OPNC = '0',CodOPNC='',Export_OPM = '0',CodOPM='',Export_FT = '0',CodFT='',Export_ORC = '0',CodORC='',Export_OPMT = '0',CodOPMT='',Export_NTD = '0',CodNTD='',Export_NTC = '0',CodNTC='',Export_VND = '0',CodVND='',Export_DEV = '0',CodDEV='',Export_EMP = '0',CodEMP='',Export_ENC = '0',CodENC='',Export_NC = '0',Cod_NC='' WHERE CODIGO_AUTO = @CodDocumento"
                    cmd.Connection = cn
                    ' The state check after the Select depends on this Open. Once it succeeds and
                    ' the branch finishes without error, cn.State is Open and the DocumentExport
                    ' update runs.
                    cn.Open()
                    cmd.ExecuteNonQuery()

                    cmd.CommandType = CommandType.Text
                    ' The flag is set with an unquoted 1 while the reset wrote a quoted '0'. Both
                    ' rely on SQL Server converting the literal to the Export_OPNC column type.
                    cmd.CommandText = "UPDATE DOCUMENTO_CB SET Export_OPNC = 1, CodOPNC = Codigo WHERE CODIGO_AUTO = @CodDocumento"
                    cmd.Connection = cn
                    cmd.ExecuteNonQuery()

                    cmd.CommandType = CommandType.Text
                    cmd.CommandText = "UPDATE DOCUMENTO_LN SET Export_GRM = '0',CodGRM='',Export_GT = '0',CodGT='',Export_GTO = '0',CodGTO='',Export_OP = '0',CodOP='',Export_OPNC = '0',CodOPNC='',Export_OPM = '0',CodOPM='',Export_FT = '0',CodFT='',Export_ORC = '0',CodORC='',Export_OPMT = '0',CodOPMT='',Export_NTD = '0',CodNTD='',Export_NTC = '0',CodNTC='',Export_VND = '0',CodVND='',Export_DEV = '0',CodDEV='',Export_EMP = '0',CodEMP='',Export_ENC = '0',CodENC='',Export_NC = '0',Cod_NC='' WHERE CODIGO = @CodDocumento"
                    cmd.Connection = cn
                    cmd.ExecuteNonQuery()

                    With cmd
                        .CommandType = CommandType.Text
                        ' The subquery depends only on the parameter, not on the line being
                        ' updated. Every matching line therefore receives the same CodOPNC value.
                        .CommandText = "UPDATE DOCUMENTO_LN SET Export_OPNC = 1, CodOPNC = (SELECT CODIGO FROM DOCUMENTO_CB WHERE CODIGO_AUTO = @CodDocumento) WHERE CODIGO = @CodDocumento"
                        .Connection = cn
                    End With
                    ' Trace with two header rows sharing this CODIGO_AUTO. Both headers already
                    ' carry Export_OPNC 1 and the lines are already reset, then this statement
                    ' fails. The lines end with no flag set while the headers stay marked.
                    cmd.ExecuteNonQuery()

                ' Type "6" ends marked under Export_OPMT and CodOPMT.
                Case "6"

                    cmd.CommandType = CommandType.Text
                    cmd.CommandText = "UPDATE DOCUMENTO_CB SET Export_GRM = '0',CodGRM='',Export_GT = '0',CodGT='',Export_GTO = '0',CodGTO='',Export_OP = '0',CodOP='',Export_OPNC = '0',CodOPNC='',Export_OPM = '0',CodOPM='',Export_FT = '0',CodFT='',Export_ORC = '0',CodORC='',Export_OPMT = '0',CodOPMT='',Export_NTD = '0',CodNTD='',Export_NTC = '0',CodNTC='',Export_VND = '0',CodVND='',Export_DEV = '0',CodDEV='',Export_EMP = '0',CodEMP='',Export_ENC = '0',CodENC='',Export_NC = '0',Cod_NC='' WHERE CODIGO_AUTO = @CodDocumento"
                    cmd.Connection = cn
                    ' The reset assigned just above has not run yet. Open has to precede the first
                    ' ExecuteNonQuery, because executing on a closed SqlConnection throws
                    ' InvalidOperationException.
                    cn.Open()
                    cmd.ExecuteNonQuery()

                    cmd.CommandType = CommandType.Text
                    ' Example: a header keyed 2001 whose Codigo is 'M-4' ends this step with
                    ' Export_OPMT 1 and CodOPMT 'M-4'.
                    cmd.CommandText = "UPDATE DOCUMENTO_CB SET Export_OPMT = 1, CodOPMT = Codigo WHERE CODIGO_AUTO = @CodDocumento"
                    cmd.Connection = cn
                    cmd.ExecuteNonQuery()

                    cmd.CommandType = CommandType.Text
                    cmd.CommandText = "UPDATE DOCUMENTO_LN SET Export_GRM = '0',CodGRM='',Export_GT = '0',CodGT='',Export_GTO = '0',CodGTO='',Export_OP = '0',CodOP='',Export_OPNC = '0',CodOPNC='',Export_OPM = '0',CodOPM='',Export_FT = '0',CodFT='',Export_ORC = '0',CodORC='',Export_OPMT = '0',CodOPMT='',Export_NTD = '0',CodNTD='',Export_NTC = '0',CodNTC='',Export_VND = '0',CodVND='',Export_DEV = '0',CodDEV='',Export_EMP = '0',CodEMP='',Export_ENC = '0',CodENC='',Export_NC = '0',Cod_NC='' WHERE CODIGO = @CodDocumento"
                    cmd.Connection = cn
                    cmd.ExecuteNonQuery()

                    With cmd
                        .CommandType = CommandType.Text
                        ' CodOPMT on the lines is filled from DOCUMENTO_CB, not from any
                        ' DOCUMENTO_LN column. After this step no matching line holds a code that
                        ' differs from its header's CODIGO.
                        .CommandText = "UPDATE DOCUMENTO_LN SET Export_OPMT = 1, CodOPMT = (SELECT CODIGO FROM DOCUMENTO_CB WHERE CODIGO_AUTO = @CodDocumento) WHERE CODIGO = @CodDocumento"
                        .Connection = cn
                    End With
                    ' When this returns, control leaves the Select and reaches the open-state
                    ' check with the connection still open.
                    cmd.ExecuteNonQuery()

                ' Type "7" ends marked under Export_GRM and CodGRM, the same target as type "16".
                Case "7"

                    cmd.CommandType = CommandType.Text
                    cmd.CommandText = "UPDATE DOCUMENTO_CB SET Export_GRM = '0',CodGRM='',Export_GT = '0',CodGT='',Export_GTO = '0',CodGTO='',Export_OP = '0',CodOP='',Export_OPNC = '0',CodOPNC='',Export_OPM = '0',CodOPM='',Export_FT = '0',CodFT='',Export_ORC = '0',CodORC='',Export_OPMT = '0',CodOPMT='',Export_NTD = '0',CodNTD='',Export_NTC = '0',CodNTC='',Export_VND = '0',CodVND='',Export_DEV = '0',CodDEV='',Export_EMP = '0',CodEMP='',Export_ENC = '0',CodENC='',Export_NC = '0',Cod_NC='' WHERE CODIGO_AUTO = @CodDocumento"
                    cmd.Connection = cn
                    ' Types 7 and 16 open the connection at the same step and run the same four
                    ' statements. The two branches differ only if one of them is edited alone.
                    cn.Open()
                    cmd.ExecuteNonQuery()

                    cmd.CommandType = CommandType.Text
                    ' The reset emptied CodGRM just before this, and this statement replaces it
                    ' with the row's Codigo. Example: Codigo 'G9' gives CodGRM 'G9' and Export_GRM
                    ' 1.
                    cmd.CommandText = "UPDATE DOCUMENTO_CB SET Export_GRM = 1, CodGRM = Codigo WHERE CODIGO_AUTO = @CodDocumento"
                    cmd.Connection = cn
                    cmd.ExecuteNonQuery()

                    cmd.CommandType = CommandType.Text
                    cmd.CommandText = "UPDATE DOCUMENTO_LN SET Export_GRM = '0',CodGRM='',Export_GT = '0',CodGT='',Export_GTO = '0',CodGTO='',Export_OP = '0',CodOP='',Export_OPNC = '0',CodOPNC='',Export_OPM = '0',CodOPM='',Export_FT = '0',CodFT='',Export_ORC = '0',CodORC='',Export_OPMT = '0',CodOPMT='',Export_NTD = '0',CodNTD='',Export_NTC = '0',CodNTC='',Export_VND = '0',CodVND='',Export_DEV = '0',CodDEV='',Export_EMP = '0',CodEMP='',Export_ENC = '0',CodENC='',Export_NC = '0',Cod_NC='' WHERE CODIGO = @CodDocumento"
                    cmd.Connection = cn
                    cmd.ExecuteNonQuery()

                    With cmd
                        .CommandType = CommandType.Text
                        ' For a header with no lines this update matches zero rows without error.
                        ' The header alone then carries the GRM mark.
                        .CommandText = "UPDATE DOCUMENTO_LN SET Export_GRM = 1, CodGRM = (SELECT CODIGO FROM DOCUMENTO_CB WHERE CODIGO_AUTO = @CodDocumento) WHERE CODIGO = @CodDocumento"
                        .Connection = cn
                    End With
                    ' The four GRM steps leave the header and every line under the key with
                    ' Export_GRM 1 and the other fifteen flags at '0'.
                    cmd.ExecuteNonQuery()

                ' Type "8" ends marked under Export_GT and CodGT, the same target as type "22".
                Case "8"

                    cmd.CommandType = CommandType.Text
                    cmd.CommandText = "UPDATE DOCUMENTO_CB SET Export_GRM = '0',CodGRM='',Export_GT = '0',CodGT='',Export_GTO = '0',CodGTO='',Export_OP = '0',CodOP='',Export_OPNC = '0',CodOPNC='',Export_OPM = '0',CodOPM='',Export_FT = '0',CodFT='',Export_ORC = '0',CodORC='',Export_OPMT = '0',CodOPMT='',Export_NTD = '0',CodNTD='',Export_NTC = '0',CodNTC='',Export_VND = '0',CodVND='',Export_DEV = '0',CodDEV='',Export_EMP = '0',CodEMP='',Export_ENC = '0',CodENC='',Export_NC = '0',Cod_NC='' WHERE CODIGO_AUTO = @CodDocumento"
                    cmd.Connection = cn
                    ' SqlClient pools connections by default, so this Open normally takes a pooled
                    ' connection, and the Close in Finally hands it back.
                    cn.Open()
                    cmd.ExecuteNonQuery()

                    cmd.CommandType = CommandType.Text
                    ' Export_GT and CodGT are written in one statement, so the two columns of the
                    ' pair change together or not at all.
                    cmd.CommandText = "UPDATE DOCUMENTO_CB SET Export_GT = 1, CodGT = Codigo WHERE CODIGO_AUTO = @CodDocumento"
                    cmd.Connection = cn
                    cmd.ExecuteNonQuery()

                    cmd.CommandType = CommandType.Text
                    cmd.CommandText = "UPDATE DOCUMENTO_LN SET Export_GRM = '0',CodGRM='',Export_GT = '0',CodGT='',Export_GTO = '0',CodGTO='',Export_OP = '0',CodOP='',Export_OPNC = '0',CodOPNC='',Export_OPM = '0',CodOPM='',Export_FT = '0',CodFT='',Export_ORC = '0',CodORC='',Export_OPMT = '0',CodOPMT='',Export_NTD = '0',CodNTD='',Export_NTC = '0',CodNTC='',Export_VND = '0',CodVND='',Export_DEV = '0',CodDEV='',Export_EMP = '0',CodEMP='',Export_ENC = '0',CodENC='',Export_NC = '0',Cod_NC='' WHERE CODIGO = @CodDocumento"
                    cmd.Connection = cn
                    cmd.ExecuteNonQuery()

                    With cmd
                        .CommandType = CommandType.Text
                        ' Type 8 writes the GT pair, not the GTO pair that type 9 uses. Both names
                        ' appear in the reset list, so swapping them marks the other target and
                        ' raises no error.
                        .CommandText = "UPDATE DOCUMENTO_LN SET Export_GT = 1, CodGT = (SELECT CODIGO FROM DOCUMENTO_CB WHERE CODIGO_AUTO = @CodDocumento) WHERE CODIGO = @CodDocumento"
                        .Connection = cn
                    End With
                    ' After this step the header and its lines agree on the GT pair, and the other
                    ' pairs hold their reset values in both tables.
                    cmd.ExecuteNonQuery()

                ' Type "9" ends marked under Export_GTO and CodGTO.
                Case "9"

                    cmd.CommandType = CommandType.Text
                    cmd.CommandText = "UPDATE DOCUMENTO_CB SET Export_GRM = '0',CodGRM='',Export_GT = '0',CodGT='',Export_GTO = '0',CodGTO='',Export_OP = '0',CodOP='',Export_OPNC = '0',CodOPNC='',Export_OPM = '0',CodOPM='',Export_FT = '0',CodFT='',Export_ORC = '0',CodORC='',Export_OPMT = '0',CodOPMT='',Export_NTD = '0',CodNTD='',Export_NTC = '0',CodNTC='',Export_VND = '0',CodVND='',Export_DEV = '0',CodDEV='',Export_EMP = '0',CodEMP='',Export_ENC = '0',CodENC='',Export_NC = '0',Cod_NC='' WHERE CODIGO_AUTO = @CodDocumento"
                    cmd.Connection = cn
                    ' Type 9 is the only branch that writes the GTO pair. A change to how GTO is
                    ' marked is made here alone.
                    cn.Open()
                    cmd.ExecuteNonQuery()

                    cmd.CommandType = CommandType.Text
                    ' Example: a header whose Codigo is 'T-17' ends with Export_GTO 1 and CodGTO
                    ' 'T-17', while CodGT stays empty from the reset.
                    cmd.CommandText = "UPDATE DOCUMENTO_CB SET Export_GTO = 1, CodGTO = Codigo WHERE CODIGO_AUTO = @CodDocumento"
                    cmd.Connection = cn
                    cmd.ExecuteNonQuery()

                    cmd.CommandType = CommandType.Text
                    cmd.CommandText = "UPDATE DOCUMENTO_LN SET Export_GRM = '0',CodGRM='',Export_GT = '0',CodGT='',Export_GTO = '0',CodGTO='',Export_OP = '0',CodOP='',Export_OPNC = '0',CodOPNC='',Export_OPM = '0',CodOPM='',Export_FT = '0',CodFT='',Export_ORC = '0',CodORC='',Export_OPMT = '0',CodOPMT='',Export_NTD = '0',CodNTD='',Export_NTC = '0',CodNTC='',Export_VND = '0',CodVND='',Export_DEV = '0',CodDEV='',Export_EMP = '0',CodEMP='',Export_ENC = '0',CodENC='',Export_NC = '0',Cod_NC='' WHERE CODIGO = @CodDocumento"
                    cmd.Connection = cn
                    cmd.ExecuteNonQuery()

                    With cmd
                        .CommandType = CommandType.Text
                        ' Only Export_GTO and CodGTO appear in the SET list. On each line, the
                        ' reset values of the other thirty columns survive this step.
                        .CommandText = "UPDATE DOCUMENTO_LN SET Export_GTO = 1, CodGTO = (SELECT CODIGO FROM DOCUMENTO_CB WHERE CODIGO_AUTO = @CodDocumento) WHERE CODIGO = @CodDocumento"
                        .Connection = cn
                    End With
                    ' After this runs, the DocumentExport update follows over the same open
                    ' connection and the same parameter.
                    cmd.ExecuteNonQuery()

                ' Type "10" ends marked under Export_NTD and CodNTD, the same target as type "17".
                Case "10"

                    cmd.CommandType = CommandType.Text
                    cmd.CommandText = "UPDATE DOCUMENTO_CB SET Export_GRM = '0',CodGRM='',Export_GT = '0',CodGT='',Export_GTO = '0',CodGTO='',Export_OP = '0',CodOP='',Export_OPNC = '0',CodOPNC='',Export_OPM = '0',CodOPM='',Export_FT = '0',CodFT='',Export_ORC = '0',CodORC='',Export_OPMT = '0',CodOPMT='',Export_NTD = '0',CodNTD='',Export_NTC = '0',CodNTC='',Export_VND = '0',CodVND='',Export_DEV = '0',CodDEV='',Export_EMP = '0',CodEMP='',Export_ENC = '0',CodENC='',Export_NC = '0',Cod_NC='' WHERE CODIGO_AUTO = @CodDocumento"
                    cmd.Connection = cn
                    ' Types 10 and 17 reach the same final state through separate copies of the
                    ' same four statements. Editing one copy leaves the other type unchanged.
                    cn.Open()
                    cmd.ExecuteNonQuery()

                    cmd.CommandType = CommandType.Text
                    ' Example: a header keyed 3300 with Codigo 'D-2' ends with Export_NTD 1 and
                    ' CodNTD 'D-2'. A NULL Codigo would give Export_NTD 1 with CodNTD NULL.
                    cmd.CommandText = "UPDATE DOCUMENTO_CB SET Export_NTD = 1, CodNTD = Codigo WHERE CODIGO_AUTO = @CodDocumento"
                    cmd.Connection = cn
                    cmd.ExecuteNonQuery()

                    cmd.CommandType = CommandType.Text
                    cmd.CommandText = "UPDATE DOCUMENTO_LN SET Export_GRM = '0',CodGRM='',Export_GT = '0',CodGT='',Export_GTO = '0',CodGTO='',Export_OP = '0',CodOP='',Export_OPNC = '0',CodOPNC='',Export_OPM = '0',CodOPM='',Export_FT = '0',CodFT='',Export_ORC = '0',CodORC='',Export_OPMT = '0',CodOPMT='',Export_NTD = '0',CodNTD='',Export_NTC = '0',CodNTC='',Export_VND = '0',CodVND='',Export_DEV = '0',CodDEV='',Export_EMP = '0',CodEMP='',Export_ENC = '0',CodENC='',Export_NC = '0',Cod_NC='' WHERE CODIGO = @CodDocumento"
                    cmd.Connection = cn
                    cmd.ExecuteNonQuery()

                    With cmd
                        .CommandType = CommandType.Text
                        ' The flag and the code on the lines are written by one statement. If the
                        ' subquery fails, neither column changes on any line.
                        .CommandText = "UPDATE DOCUMENTO_LN SET Export_NTD = 1, CodNTD = (SELECT CODIGO FROM DOCUMENTO_CB WHERE CODIGO_AUTO = @CodDocumento) WHERE CODIGO = @CodDocumento"
                        .Connection = cn
                    End With
                    ' Once the NTD pair is on the lines, every pair of DOCUMENTO_LN under this key
                    ' is back in step with the header.
                    cmd.ExecuteNonQuery()

                ' Types "11" and "34" share this branch and end marked under Export_NTC and
                ' CodNTC, the same target as type "18".
                Case "11", "34"

                    cmd.CommandType = CommandType.Text
                    cmd.CommandText = "UPDATE DOCUMENTO_CB SET Export_GRM = '0',CodGRM='',Export_GT = '0',CodGT='',Export_GTO = '0',CodGTO='',Export_OP = '0',CodOP='',Export_OPNC = '0',CodOPNC='',Export_OPM = '0',CodOPM='',Export_FT = '0',CodFT='',Export_ORC = '0',CodORC='',Export_OPMT = '0',CodOPMT='',Export_NTD = '0',CodNTD='',Export_NTC = '0',CodNTC='',Export_VND = '0',CodVND='',Export_DEV = '0',CodDEV='',Export_EMP = '0',CodEMP='',Export_ENC = '0',CodENC='',Export_NC = '0',Cod_NC='' WHERE CODIGO_AUTO = @CodDocumento"
                    cmd.Connection = cn
                    ' Select Case compares the whole text, so "34" reaches this branch but " 34"
                    ' or "034" does not. The Open here runs only for exact matches.
                    cn.Open()
                    cmd.ExecuteNonQuery()

                    cmd.CommandType = CommandType.Text
                    ' Example: header Codigo 'C-5' gives Export_NTC 1 and CodNTC 'C-5'. Types 11
                    ' and 34 cannot be told apart afterwards, since they write the same columns.
                    cmd.CommandText = "UPDATE DOCUMENTO_CB SET Export_NTC = 1, CodNTC = Codigo WHERE CODIGO_AUTO = @CodDocumento"
                    cmd.Connection = cn
                    cmd.ExecuteNonQuery()

                    cmd.CommandType = CommandType.Text
                    cmd.CommandText = "UPDATE DOCUMENTO_LN SET Export_GRM = '0',CodGRM='',Export_GT = '0',CodGT='',Export_GTO = '0',CodGTO='',Export_OP = '0',CodOP='',Export_OPNC = '0',CodOPNC='',Export_OPM = '0',CodOPM='',Export_FT = '0',CodFT='',Export_ORC = '0',CodORC='',Export_OPMT = '0',CodOPMT='',Export_NTD = '0',CodNTD='',Export_NTC = '0',CodNTC='',Export_VND = '0',CodVND='',Export_DEV = '0',CodDEV='',Export_EMP = '0',CodEMP='',Export_ENC = '0',CodENC='',Export_NC = '0',Cod_NC='' WHERE CODIGO = @CodDocumento"
                    cmd.Connection = cn
                    cmd.ExecuteNonQuery()

                    With cmd
                        .CommandType = CommandType.Text
                        ' If the key matches lines but no header, the subquery finds no row. The
                        ' outer update still sets Export_NTC on those lines.
                        .CommandText = "UPDATE DOCUMENTO_LN SET Export_NTC = 1, CodNTC = (SELECT CODIGO FROM DOCUMENTO_CB WHERE CODIGO_AUTO = @CodDocumento) WHERE CODIGO = @CodDocumento"
                        .Connection = cn
                    End With
                    ' This is the last statement of the shared 11 and 34 branch. An error here
                    ' leaves the lines reset but unflagged while the header is already marked.
                    cmd.ExecuteNonQuery()

                ' Type "12" ends marked under Export_ORC and CodORC.
                Case "12"

                    cmd.CommandType = CommandType.Text
                    cmd.CommandText = "UPDATE DOCUMENTO_CB SET Export_GRM = '0',CodGRM='',Export_GT = '0',CodGT='',Export_GTO = '0',CodGTO='',Export_OP = '0',CodOP='',Export_OPNC = '0',CodOPNC='',Export_OPM = '0',CodOPM='',Export_FT = '0',CodFT='',Export_ORC = '0',CodORC='',Export_OPMT = '0',CodOPMT='',Export_NTD = '0',CodNTD='',Export_NTC = '0',CodNTC='',Export_VND = '0',CodVND='',Export_DEV = '0',CodDEV='',Export_EMP = '0',CodEMP='',Export_ENC = '0',CodENC='',Export_NC = '0',Cod_NC='' WHERE CODIGO_AUTO = @CodDocumento"
                    cmd.Connection = cn
                    ' Type 12 is the only branch that marks the ORC pair. Its Open follows the
                    ' same placement as in every other branch.
                    cn.Open()
                    cmd.ExecuteNonQuery()

                    cmd.CommandType = CommandType.Text
                    ' Example: a header whose Codigo is 'O-88' ends with Export_ORC 1 and CodORC
                    ' 'O-88', and every other code column empty.
                    cmd.CommandText = "UPDATE DOCUMENTO_CB SET Export_ORC = 1, CodORC = Codigo WHERE CODIGO_AUTO = @CodDocumento"
                    cmd.Connection = cn
                    cmd.ExecuteNonQuery()

                    cmd.CommandType = CommandType.Text
                    cmd.CommandText = "UPDATE DOCUMENTO_LN SET Export_GRM = '0',CodGRM='',Export_GT = '0',CodGT='',Export_GTO = '0',CodGTO='',Export_OP = '0',CodOP='',Export_OPNC = '0',CodOPNC='',Export_OPM = '0',CodOPM='',Export_FT = '0',CodFT='',Export_ORC = '0',CodORC='',Export_OPMT = '0',CodOPMT='',Export_NTD = '0',CodNTD='',Export_NTC = '0',CodNTC='',Export_VND = '0',CodVND='',Export_DEV = '0',CodDEV='',Export_EMP = '0',CodEMP='',Export_ENC = '0',CodENC='',Export_NC = '0',Cod_NC='' WHERE CODIGO = @CodDocumento"
                    cmd.Connection = cn
                    cmd.ExecuteNonQuery()

                    With cmd
                        .CommandType = CommandType.Text
                        ' Lines under the key take CodORC from the header's CODIGO, not from their
                        ' own columns. Two lines of one document therefore get identical CodORC
                        ' values.
                        .CommandText = "UPDATE DOCUMENTO_LN SET Export_ORC = 1, CodORC = (SELECT CODIGO FROM DOCUMENTO_CB WHERE CODIGO_AUTO = @CodDocumento) WHERE CODIGO = @CodDocumento"
                        .Connection = cn
                    End With
                    ' After this step the ORC pair is the only marked pair, both on the header and
                    ' on every line under the key.
                    cmd.ExecuteNonQuery()

                ' Type "13" ends marked under Export_VND and CodVND, the same target as type "24".
                Case "13"

                    cmd.CommandType = CommandType.Text
                    cmd.CommandText = "UPDATE DOCUMENTO_CB SET Export_GRM = '0',CodGRM='',Export_GT = '0',CodGT='',Export_GTO = '0',CodGTO='',Export_OP = '0',CodOP='',Export_OPNC = '0',CodOPNC='',Export_OPM = '0',CodOPM='',Export_FT = '0',CodFT='',Export_ORC = '0',CodORC='',Export_OPMT = '0',CodOPMT='',Export_NTD = '0',CodNTD='',Export_NTC = '0',CodNTC='',Export_VND = '0',CodVND='',Export_DEV = '0',CodDEV='',Export_EMP = '0',CodEMP='',Export_ENC = '0',CodENC='',Export_NC = '0',Cod_NC='' WHERE CODIGO_AUTO = @CodDocumento"
                    cmd.Connection = cn
                    ' Type 13 opens the connection exactly as type 24 does. Both branches write
                    ' the VND pair, so the end state does not reveal which type was used.
                    cn.Open()
                    cmd.ExecuteNonQuery()

                    cmd.CommandType = CommandType.Text
                    ' The reset blanked CodVND, and this fills it from Codigo. Example: Codigo
                    ' 'V-3' gives CodVND 'V-3' with Export_VND 1.
                    cmd.CommandText = "UPDATE DOCUMENTO_CB SET Export_VND = 1, CodVND = Codigo WHERE CODIGO_AUTO = @CodDocumento"
                    cmd.Connection = cn
                    cmd.ExecuteNonQuery()

                    cmd.CommandType = CommandType.Text
                    cmd.CommandText = "UPDATE DOCUMENTO_LN SET Export_GRM = '0',CodGRM='',Export_GT = '0',CodGT='',Export_GTO = '0',CodGTO='',Export_OP = '0',CodOP='',Export_OPNC = '0',CodOPNC='',Export_OPM = '0',CodOPM='',Export_FT = '0',CodFT='',Export_ORC = '0',CodORC='',Export_OPMT = '0',CodOPMT='',Export_NTD = '0',CodNTD='',Export_NTC = '0',CodNTC='',Export_VND = '0',CodVND='',Export_DEV = '0',CodDEV='',Export_EMP = '0',CodEMP='',Export_ENC = '0',CodENC='',Export_NC = '0',Cod_NC='' WHERE CODIGO = @CodDocumento"
                    cmd.Connection = cn
                    cmd.ExecuteNonQuery()

                    With cmd
                        .CommandType = CommandType.Text
                        ' When a document has many lines, all of them get the same CodVND, because
                        ' the subquery depends only on the key, not on the line.
                        .CommandText = "UPDATE DOCUMENTO_LN SET Export_VND = 1, CodVND = (SELECT CODIGO FROM DOCUMENTO_CB WHERE CODIGO_AUTO = @CodDocumento) WHERE CODIGO = @CodDocumento"
                        .Connection = cn
                    End With
                    ' When this statement succeeds, the document's lines carry the VND mark, and
                    ' the flow continues to the DocumentExport update.
                    cmd.ExecuteNonQuery()

                ' Type "14" ends marked under Export_FT and CodFT, the same target as types "1"
                ' and "33".
                Case "14"

                    cmd.CommandType = CommandType.Text
                    cmd.CommandText = "UPDATE DOCUMENTO_CB SET Export_GRM = '0',CodGRM='',Export_GT = '0',CodGT='',Export_GTO = '0',CodGTO='',Export_OP = '0',CodOP='',Export_OPNC = '0',CodOPNC='',Export_OPM = '0',CodOPM='',Export_FT = '0',CodFT='',Export_ORC = '0',CodORC='',Export_OPMT = '0',CodOPMT='',Export_NTD = '0',CodNTD='',Export_NTC = '0',CodNTC='',Export_VND = '0',CodVND='',Export_DEV = '0',CodDEV='',Export_EMP = '0',CodEMP='',Export_ENC = '0',CodENC='',Export_NC = '0',Cod_NC='' WHERE CODIGO_AUTO = @CodDocumento"
                    cmd.Connection = cn
                    ' Type 14 runs the same four statements as the branch for types 1 and 33,
                    ' through its own copy. The two copies must be edited together to keep FT
                    ' marking alike.
                    cn.Open()
                    cmd.ExecuteNonQuery()

                    cmd.CommandType = CommandType.Text
                    ' CodFT is set from the header row's own Codigo. Example: Codigo 'F002' gives
                    ' CodFT 'F002' and Export_FT 1.
                    cmd.CommandText = "UPDATE DOCUMENTO_CB SET Export_FT = 1, CodFT = Codigo WHERE CODIGO_AUTO = @CodDocumento"
                    cmd.Connection = cn
                    cmd.ExecuteNonQuery()

                    cmd.CommandType = CommandType.Text
                    cmd.CommandText = "UPDATE DOCUMENTO_LN SET Export_GRM = '0',CodGRM='',Export_GT = '0',CodGT='',Export_GTO = '0',CodGTO='',Export_OP = '0',CodOP='',Export_OPNC = '0',CodOPNC='',Export_OPM = '0',CodOPM='',Export_FT = '0',CodFT='',Export_ORC = '0',CodORC='',Export_OPMT = '0',CodOPMT='',Export_NTD = '0',CodNTD='',Export_NTC = '0',CodNTC='',Export_VND = '0',CodVND='',Export_DEV = '0',CodDEV='',Export_EMP = '0',CodEMP='',Export_ENC = '0',CodENC='',Export_NC = '0',Cod_NC='' WHERE CODIGO = @CodDocumento"
                    cmd.Connection = cn
                    cmd.ExecuteNonQuery()

                    With cmd
                        .CommandType = CommandType.Text
                        ' This is the same FT line statement as in the branch for types 1 and 33,
                        ' so a document marked by type 14 cannot be told from one marked by type
                        ' 1.
                        .CommandText = "UPDATE DOCUMENTO_LN SET Export_FT = 1, CodFT = (SELECT CODIGO FROM DOCUMENTO_CB WHERE CODIGO_AUTO = @CodDocumento) WHERE CODIGO = @CodDocumento"
                        .Connection = cn
                    End With
                    ' The FT pair is now set on the lines. The remaining step is the
                    ' DocumentExport update after the Select.
                    cmd.ExecuteNonQuery()

                ' Type "16" ends marked under Export_GRM and CodGRM, the same target as type "7".
                Case "16"

                    cmd.CommandType = CommandType.Text
                    cmd.CommandText = "UPDATE DOCUMENTO_CB SET Export_GRM = '0',CodGRM='',Export_GT = '0',CodGT='',Export_GTO = '0',CodGTO='',Export_OP = '0',CodOP='',Export_OPNC = '0',CodOPNC='',Export_OPM = '0',CodOPM='',Export_FT = '0',CodFT='',Export_ORC = '0',CodORC='',Export_OPMT = '0',CodOPMT='',Export_NTD = '0',CodNTD='',Export_NTC = '0',CodNTC='',Export_VND = '0',CodVND='',Export_DEV = '0',CodDEV='',Export_EMP = '0',CodEMP='',Export_ENC = '0',CodENC='',Export_NC = '0',Cod_NC='' WHERE CODIGO_AUTO = @CodDocumento"
                    cmd.Connection = cn
                    ' Type 16 repeats the GRM steps of type 7 with a separate Open. Only the type
                    ' text decides which copy runs.
                    cn.Open()
                    cmd.ExecuteNonQuery()

                    cmd.CommandType = CommandType.Text
                    ' Example: a header whose Codigo is 'G10' ends with Export_GRM 1 and CodGRM
                    ' 'G10'.
                    cmd.CommandText = "UPDATE DOCUMENTO_CB SET Export_GRM = 1, CodGRM = Codigo WHERE CODIGO_AUTO = @CodDocumento"
                    cmd.Connection = cn
                    cmd.ExecuteNonQuery()

                    cmd.CommandType = CommandType.Text
                    cmd.CommandText = "UPDATE DOCUMENTO_LN SET Export_GRM = '0',CodGRM='',Export_GT = '0',CodGT='',Export_GTO = '0',CodGTO='',Export_OP = '0',CodOP='',Export_OPNC = '0',CodOPNC='',Export_OPM = '0',CodOPM='',Export_FT = '0',CodFT='',Export_ORC = '0',CodORC='',Export_OPMT = '0',CodOPMT='',Export_NTD = '0',CodNTD='',Export_NTC = '0',CodNTC='',Export_VND = '0',CodVND='',Export_DEV = '0',CodDEV='',Export_EMP = '0',CodEMP='',Export_ENC = '0',CodENC='',Export_NC = '0',Cod_NC='' WHERE CODIGO = @CodDocumento"
                    cmd.Connection = cn
                    cmd.ExecuteNonQuery()

                    With cmd
                        .CommandType = CommandType.Text
                        ' A failure of the subquery here, such as duplicate headers, sends control
                        ' to the Catch. The lines stay reset without the GRM flag.
                        .CommandText = "UPDATE DOCUMENTO_LN SET Export_GRM = 1, CodGRM = (SELECT CODIGO FROM DOCUMENTO_CB WHERE CODIGO_AUTO = @CodDocumento) WHERE CODIGO = @CodDocumento"
                        .Connection = cn
                    End With
                    ' After this step the header and the lines both carry only the GRM mark.
                    cmd.ExecuteNonQuery()

                ' Type "17" ends marked under Export_NTD and CodNTD, the same target as type "10".
                Case "17"

                    cmd.CommandType = CommandType.Text
                    cmd.CommandText = "UPDATE DOCUMENTO_CB SET Export_GRM = '0',CodGRM='',Export_GT = '0',CodGT='',Export_GTO = '0',CodGTO='',Export_OP = '0',CodOP='',Export_OPNC = '0',CodOPNC='',Export_OPM = '0',CodOPM='',Export_FT = '0',CodFT='',Export_ORC = '0',CodORC='',Export_OPMT = '0',CodOPMT='',Export_NTD = '0',CodNTD='',Export_NTC = '0',CodNTC='',Export_VND = '0',CodVND='',Export_DEV = '0',CodDEV='',Export_EMP = '0',CodEMP='',Export_ENC = '0',CodENC='',Export_NC = '0',Cod_NC='' WHERE CODIGO_AUTO = @CodDocumento"
                    cmd.Connection = cn
                    ' Type 17 opens the connection once at the same point as type 10, then runs
                    ' the NTD steps.
                    cn.Open()
                    cmd.ExecuteNonQuery()

                    cmd.CommandType = CommandType.Text
                    ' Example: a header with Codigo 'D-7' ends with Export_NTD 1 and CodNTD 'D-7'.
                    cmd.CommandText = "UPDATE DOCUMENTO_CB SET Export_NTD = 1, CodNTD = Codigo WHERE CODIGO_AUTO = @CodDocumento"
                    cmd.Connection = cn
                    cmd.ExecuteNonQuery()

                    cmd.CommandType = CommandType.Text
                    cmd.CommandText = "UPDATE DOCUMENTO_LN SET Export_GRM = '0',CodGRM='',Export_GT = '0',CodGT='',Export_GTO = '0',CodGTO='',Export_OP = '0',CodOP='',Export_OPNC = '0',CodOPNC='',Export_OPM = '0',CodOPM='',Export_FT = '0',CodFT='',Export_ORC = '0',CodORC='',Export_OPMT = '0',CodOPMT='',Export_NTD = '0',CodNTD='',Export_NTC = '0',CodNTC='',Export_VND = '0',CodVND='',Export_DEV = '0',CodDEV='',Export_EMP = '0',CodEMP='',Export_ENC = '0',CodENC='',Export_NC = '0',Cod_NC='' WHERE CODIGO = @CodDocumento"
                    cmd.Connection = cn
                    cmd.ExecuteNonQuery()

                    With cmd
                        .CommandType = CommandType.Text
                        ' The NTD code on the lines is the header's CODIGO. No line value takes
                        ' part in setting it.
                        .CommandText = "UPDATE DOCUMENTO_LN SET Export_NTD = 1, CodNTD = (SELECT CODIGO FROM DOCUMENTO_CB WHERE CODIGO_AUTO = @CodDocumento) WHERE CODIGO = @CodDocumento"
                        .Connection = cn
                    End With
                    ' Once this returns, the NTD mark is in both tables and control moves to the
                    ' state check.
                    cmd.ExecuteNonQuery()

                ' Type "18" ends marked under Export_NTC and CodNTC, the same target as types "11"
                ' and "34".
                Case "18"

                    cmd.CommandType = CommandType.Text
                    cmd.CommandText = "UPDATE DOCUMENTO_CB SET Export_GRM = '0',CodGRM='',Export_GT = '0',CodGT='',Export_GTO = '0',CodGTO='',Export_OP = '0',CodOP='',Export_OPNC = '0',CodOPNC='',Export_OPM = '0',CodOPM='',Export_FT = '0',CodFT='',Export_ORC = '0',CodORC='',Export_OPMT = '0',CodOPMT='',Export_NTD = '0',CodNTD='',Export_NTC = '0',CodNTC='',Export_VND = '0',CodVND='',Export_DEV = '0',CodDEV='',Export_EMP = '0',CodEMP='',Export_ENC = '0',CodENC='',Export_NC = '0',Cod_NC='' WHERE CODIGO_AUTO = @CodDocumento"
                    cmd.Connection = cn
                    ' Type 18 runs its own copy of the NTC steps used by the shared 11 and 34
                    ' branch, opening the connection at the same step.
                    cn.Open()
                    cmd.ExecuteNonQuery()

                    cmd.CommandType = CommandType.Text
                    ' Example: Codigo 'C-9' gives CodNTC 'C-9' and Export_NTC 1 on the header.
                    cmd.CommandText = "UPDATE DOCUMENTO_CB SET Export_NTC = 1, CodNTC = Codigo WHERE CODIGO_AUTO = @CodDocumento"
                    cmd.Connection = cn
                    cmd.ExecuteNonQuery()

                    cmd.CommandType = CommandType.Text
                    cmd.CommandText = "UPDATE DOCUMENTO_LN SET Export_GRM = '0',CodGRM='',Export_GT = '0',CodGT='',Export_GTO = '0',CodGTO='',Export_OP = '0',CodOP='',Export_OPNC = '0',CodOPNC='',Export_OPM = '0',CodOPM='',Export_FT = '0',CodFT='',Export_ORC = '0',CodORC='',Export_OPMT = '0',CodOPMT='',Export_NTD = '0',CodNTD='',Export_NTC = '0',CodNTC='',Export_VND = '0',CodVND='',Export_DEV = '0',CodDEV='',Export_EMP = '0',CodEMP='',Export_ENC = '0',CodENC='',Export_NC = '0',Cod_NC='' WHERE CODIGO = @CodDocumento"
                    cmd.Connection = cn
                    cmd.ExecuteNonQuery()

                    With cmd
                        .CommandType = CommandType.Text
                        ' If the key matches no line, this update affects zero rows and raises no
                        ' error.
                        .CommandText = "UPDATE DOCUMENTO_LN SET Export_NTC = 1, CodNTC = (SELECT CODIGO FROM DOCUMENTO_CB WHERE CODIGO_AUTO = @CodDocumento) WHERE CODIGO = @CodDocumento"
                        .Connection = cn
                    End With
                    ' With this done, the header and its lines hold the NTC mark alone.
                    cmd.ExecuteNonQuery()

                ' Type "19" ends marked under Export_DEV and CodDEV, the same target as type "20".
                Case "19"

                    cmd.CommandType = CommandType.Text
                    cmd.CommandText = "UPDATE DOCUMENTO_CB SET Export_GRM = '0',CodGRM='',Export_GT = '0',CodGT='',Export_GTO = '0',CodGTO='',Export_OP = '0',CodOP='',Export_OPNC = '0',CodOPNC='',Export_OPM = '0',CodOPM='',Export_FT = '0',CodFT='',Export_ORC = '0',CodORC='',Export_OPMT = '0',CodOPMT='',Export_NTD = '0',CodNTD='',Export_NTC = '0',CodNTC='',Export_VND = '0',CodVND='',Export_DEV = '0',CodDEV='',Export_EMP = '0',CodEMP='',Export_ENC = '0',CodENC='',Export_NC = '0',Cod_NC='' WHERE CODIGO_AUTO = @CodDocumento"
                    cmd.Connection = cn
                    ' Type 19 opens the connection here and then runs the DEV steps, which it
                    ' shares with type 20.
                    cn.Open()
                    cmd.ExecuteNonQuery()

                    cmd.CommandType = CommandType.Text
                    ' Example: a header whose Codigo is 'R-1' ends with Export_DEV 1 and CodDEV
                    ' 'R-1'.
                    cmd.CommandText = "UPDATE DOCUMENTO_CB SET Export_DEV = 1, CodDEV = Codigo WHERE CODIGO_AUTO = @CodDocumento"
                    cmd.Connection = cn
                    cmd.ExecuteNonQuery()

                    cmd.CommandType = CommandType.Text
                    cmd.CommandText = "UPDATE DOCUMENTO_LN SET Export_GRM = '0',CodGRM='',Export_GT = '0',CodGT='',Export_GTO = '0',CodGTO='',Export_OP = '0',CodOP='',Export_OPNC = '0',CodOPNC='',Export_OPM = '0',CodOPM='',Export_FT = '0',CodFT='',Export_ORC = '0',CodORC='',Export_OPMT = '0',CodOPMT='',Export_NTD = '0',CodNTD='',Export_NTC = '0',CodNTC='',Export_VND = '0',CodVND='',Export_DEV = '0',CodDEV='',Export_EMP = '0',CodEMP='',Export_ENC = '0',CodENC='',Export_NC = '0',Cod_NC='' WHERE CODIGO = @CodDocumento"
                    cmd.Connection = cn
                    cmd.ExecuteNonQuery()

                    With cmd
                        .CommandType = CommandType.Text
                        ' The DEV flag and code on the lines are written together. Lines outside
                        ' the key keep their values.
                        .CommandText = "UPDATE DOCUMENTO_LN SET Export_DEV = 1, CodDEV = (SELECT CODIGO FROM DOCUMENTO_CB WHERE CODIGO_AUTO = @CodDocumento) WHERE CODIGO = @CodDocumento"
                        .Connection = cn
                    End With
                    ' After this step the DEV pair is the only marked pair on the header and on
                    ' its lines.
                    cmd.ExecuteNonQuery()

                ' Type "20" ends marked under Export_DEV and CodDEV, the same target as type "19".
                Case "20"

                    cmd.CommandType = CommandType.Text
                    cmd.CommandText = "UPDATE DOCUMENTO_CB SET Export_GRM = '0',CodGRM='',Export_GT = '0',CodGT='',Export_GTO = '0',CodGTO='',Export_OP = '0',CodOP='',Export_OPNC = '0',CodOPNC='',Export_OPM = '0',CodOPM='',Export_FT = '0',CodFT='',Export_ORC = '0',CodORC='',Export_OPMT = '0',CodOPMT='',Export_NTD = '0',CodNTD='',Export_NTC = '0',CodNTC='',Export_VND = '0',CodVND='',Export_DEV = '0',CodDEV='',Export_EMP = '0',CodEMP='',Export_ENC = '0',CodENC='',Export_NC = '0',Cod_NC='' WHERE CODIGO_AUTO = @CodDocumento"
                    cmd.Connection = cn
                    ' Type 20 runs a separate but identical copy of type 19's DEV steps, beginning
                    ' with this Open.
                    cn.Open()
                    cmd.ExecuteNonQuery()

                    cmd.CommandType = CommandType.Text
                    ' Example: a header with Codigo 'R-2' ends with Export_DEV 1 and CodDEV 'R-2'.
                    cmd.CommandText = "UPDATE DOCUMENTO_CB SET Export_DEV = 1, CodDEV = Codigo WHERE CODIGO_AUTO = @CodDocumento"
                    cmd.Connection = cn
                    cmd.ExecuteNonQuery()

                    cmd.CommandType = CommandType.Text
                    cmd.CommandText = "UPDATE DOCUMENTO_LN SET Export_GRM = '0',CodGRM='',Export_GT = '0',CodGT='',Export_GTO = '0',CodGTO='',Export_OP = '0',CodOP='',Export_OPNC = '0',CodOPNC='',Export_OPM = '0',CodOPM='',Export_FT = '0',CodFT='',Export_ORC = '0',CodORC='',Export_OPMT = '0',CodOPMT='',Export_NTD = '0',CodNTD='',Export_NTC = '0',CodNTC='',Export_VND = '0',CodVND='',Export_DEV = '0',CodDEV='',Export_EMP = '0',CodEMP='',Export_ENC = '0',CodENC='',Export_NC = '0',Cod_NC='' WHERE CODIGO = @CodDocumento"
                    cmd.Connection = cn
                    cmd.ExecuteNonQuery()

                    With cmd
                        .CommandType = CommandType.Text
                        ' The subquery returns the header's CODIGO for every matching line, so all
                        ' lines receive the same CodDEV.
                        .CommandText = "UPDATE DOCUMENTO_LN SET Export_DEV = 1, CodDEV = (SELECT CODIGO FROM DOCUMENTO_CB WHERE CODIGO_AUTO = @CodDocumento) WHERE CODIGO = @CodDocumento"
                        .Connection = cn
                    End With
                    ' This completes the DEV marking for type 20. Its end state matches what type
                    ' 19 leaves.
                    cmd.ExecuteNonQuery()

                ' Type "21" ends marked under Export_EMP and CodEMP.
                Case "21"

                    cmd.CommandType = CommandType.Text
                    cmd.CommandText = "UPDATE DOCUMENTO_CB SET Export_GRM = '0',CodGRM='',Export_GT = '0',CodGT='',Export_GTO = '0',CodGTO='',Export_OP = '0',CodOP='',Export_OPNC = '0',CodOPNC='',Export_OPM = '0',CodOPM='',Export_FT = '0',CodFT='',Export_ORC = '0',CodORC='',Export_OPMT = '0',CodOPMT='',Export_NTD = '0',CodNTD='',Export_NTC = '0',CodNTC='',Export_VND = '0',CodVND='',Export_DEV = '0',CodDEV='',Export_EMP = '0',CodEMP='',Export_ENC = '0',CodENC='',Export_NC = '0',Cod_NC='' WHERE CODIGO_AUTO = @CodDocumento"
                    cmd.Connection = cn
                    ' Type 21 is the only branch that marks the EMP pair, and it opens the
                    ' connection at the usual step.
                    cn.Open()
                    cmd.ExecuteNonQuery()

                    cmd.CommandType = CommandType.Text
                    ' Example: a header whose Codigo is 'E-4' ends with Export_EMP 1 and CodEMP
                    ' 'E-4'.
                    cmd.CommandText = "UPDATE DOCUMENTO_CB SET Export_EMP = 1, CodEMP = Codigo WHERE CODIGO_AUTO = @CodDocumento"
                    cmd.Connection = cn
                    cmd.ExecuteNonQuery()

                    cmd.CommandType = CommandType.Text
                    cmd.CommandText = "UPDATE DOCUMENTO_LN SET Export_GRM = '0',CodGRM='',Export_GT = '0',CodGT='',Export_GTO = '0',CodGTO='',Export_OP = '0',CodOP='',Export_OPNC = '0',CodOPNC='',Export_OPM = '0',CodOPM='',Export_FT = '0',CodFT='',Export_ORC = '0',CodORC='',Export_OPMT = '0',CodOPMT='',Export_NTD = '0',CodNTD='',Export_NTC = '0',CodNTC='',Export_VND = '0',CodVND='',Export_DEV = '0',CodDEV='',Export_EMP = '0',CodEMP='',Export_ENC = '0',CodENC='',Export_NC = '0',Cod_NC='' WHERE CODIGO = @CodDocumento"
                    cmd.Connection = cn
                    cmd.ExecuteNonQuery()

                    With cmd
                        .CommandType = CommandType.Text
                        ' Only Export_EMP and CodEMP are written to the lines. The reset values
                        ' elsewhere stay as they are.
                        .CommandText = "UPDATE DOCUMENTO_LN SET Export_EMP = 1, CodEMP = (SELECT CODIGO FROM DOCUMENTO_CB WHERE CODIGO_AUTO = @CodDocumento) WHERE CODIGO = @CodDocumento"
                        .Connection = cn
                    End With
                    ' After this statement the EMP mark is present on the header and on each line
                    ' under the key.
                    cmd.ExecuteNonQuery()

                ' Type "22" ends marked under Export_GT and CodGT, the same target as type "8".
                Case "22"

                    cmd.CommandType = CommandType.Text
                    cmd.CommandText = "UPDATE DOCUMENTO_CB SET Export_GRM = '0',CodGRM='',Export_GT = '0',CodGT='',Export_GTO = '0',CodGTO='',Export_OP = '0',CodOP='',Export_OPNC = '0',CodOPNC='',Export_OPM = '0',CodOPM='',Export_FT = '0',CodFT='',Export_ORC = '0',CodORC='',Export_OPMT = '0',CodOPMT='',Export_NTD = '0',CodNTD='',Export_NTC = '0',CodNTC='',Export_VND = '0',CodVND='',Export_DEV = '0',CodDEV='',Export_EMP = '0',CodEMP='',Export_ENC = '0',CodENC='',Export_NC = '0',Cod_NC='' WHERE CODIGO_AUTO = @CodDocumento"
                    cmd.Connection = cn
                    ' Type 22 runs its own copy of type 8's GT steps and opens the connection at
                    ' the same point.
                    cn.Open()
                    cmd.ExecuteNonQuery()

                    cmd.CommandType = CommandType.Text
                    ' Example: a header with Codigo 'T-5' ends with Export_GT 1 and CodGT 'T-5',
                    ' while the GTO pair stays cleared.
                    cmd.CommandText = "UPDATE DOCUMENTO_CB SET Export_GT = 1, CodGT = Codigo WHERE CODIGO_AUTO = @CodDocumento"
                    cmd.Connection = cn
                    cmd.ExecuteNonQuery()

                    cmd.CommandType = CommandType.Text
                    cmd.CommandText = "UPDATE DOCUMENTO_LN SET Export_GRM = '0',CodGRM='',Export_GT = '0',CodGT='',Export_GTO = '0',CodGTO='',Export_OP = '0',CodOP='',Export_OPNC = '0',CodOPNC='',Export_OPM = '0',CodOPM='',Export_FT = '0',CodFT='',Export_ORC = '0',CodORC='',Export_OPMT = '0',CodOPMT='',Export_NTD = '0',CodNTD='',Export_NTC = '0',CodNTC='',Export_VND = '0',CodVND='',Export_DEV = '0',CodDEV='',Export_EMP = '0',CodEMP='',Export_ENC = '0',CodENC='',Export_NC = '0',Cod_NC='' WHERE CODIGO = @CodDocumento"
                    cmd.Connection = cn
                    cmd.ExecuteNonQuery()

                    With cmd
                        .CommandType = CommandType.Text
                        ' The lines receive the GT pair, not GTO, matching what the header
                        ' statement above wrote.
                        .CommandText = "UPDATE DOCUMENTO_LN SET Export_GT = 1, CodGT = (SELECT CODIGO FROM DOCUMENTO_CB WHERE CODIGO_AUTO = @CodDocumento) WHERE CODIGO = @CodDocumento"
                        .Connection = cn
                    End With
                    ' This finishes the GT marking for type 22, which ends the same way as type 8.
                    cmd.ExecuteNonQuery()

                ' Type "23" ends marked under Export_ENC and CodENC.
                Case "23"

                    cmd.CommandType = CommandType.Text
                    cmd.CommandText = "UPDATE DOCUMENTO_CB SET Export_GRM = '0',CodGRM='',Export_GT = '0',CodGT='',Export_GTO = '0',CodGTO='',Export_OP = '0',CodOP='',Export_OPNC = '0',CodOPNC='',Export_OPM = '0',CodOPM='',Export_FT = '0',CodFT='',Export_ORC = '0',CodORC='',Export_OPMT = '0',CodOPMT='',Export_NTD = '0',CodNTD='',Export_NTC = '0',CodNTC='',Export_VND = '0',CodVND='',Export_DEV = '0',CodDEV='',Export_EMP = '0',CodEMP='',Export_ENC = '0',CodENC='',Export_NC = '0',Cod_NC='' WHERE CODIGO_AUTO = @CodDocumento"
                    cmd.Connection = cn
                    ' Type 23 is the only branch that writes the ENC pair, and it opens the
                    ' connection before its first statement.
                    cn.Open()
                    cmd.ExecuteNonQuery()

                    cmd.CommandType = CommandType.Text
                    ' Example: a header whose Codigo is 'N-6' ends with Export_ENC 1 and CodENC
                    ' 'N-6'.
                    cmd.CommandText = "UPDATE DOCUMENTO_CB SET Export_ENC = 1, CodENC = Codigo WHERE CODIGO_AUTO = @CodDocumento"
                    cmd.Connection = cn
                    cmd.ExecuteNonQuery()

                    cmd.CommandType = CommandType.Text
                    cmd.CommandText = "UPDATE DOCUMENTO_LN SET Export_GRM = '0',CodGRM='',Export_GT = '0',CodGT='',Export_GTO = '0',CodGTO='',Export_OP = '0',CodOP='',Export_OPNC = '0',CodOPNC='',Export_OPM = '0',CodOPM='',Export_FT = '0',CodFT='',Export_ORC = '0',CodORC='',Export_OPMT = '0',CodOPMT='',Export_NTD = '0',CodNTD='',Export_NTC = '0',CodNTC='',Export_VND = '0',CodVND='',Export_DEV = '0',CodDEV='',Export_EMP = '0',CodEMP='',Export_ENC = '0',CodENC='',Export_NC = '0',Cod_NC='' WHERE CODIGO = @CodDocumento"
                    cmd.Connection = cn
                    cmd.ExecuteNonQuery()

                    With cmd
                        .CommandType = CommandType.Text
                        ' The ENC code on each line comes from the header's CODIGO. A document
                        ' with many lines gets one shared value.
                        .CommandText = "UPDATE DOCUMENTO_LN SET Export_ENC = 1, CodENC = (SELECT CODIGO FROM DOCUMENTO_CB WHERE CODIGO_AUTO = @CodDocumento) WHERE CODIGO = @CodDocumento"
                        .Connection = cn
                    End With
                    ' After this step the ENC mark is set in both tables, and control reaches the
                    ' state check.
                    cmd.ExecuteNonQuery()

                ' Type "24" ends marked under Export_VND and CodVND, the same target as type "13".
                Case "24"

                    cmd.CommandType = CommandType.Text
                    cmd.CommandText = "UPDATE DOCUMENTO_CB SET Export_GRM = '0',CodGRM='',Export_GT = '0',CodGT='',Export_GTO = '0',CodGTO='',Export_OP = '0',CodOP='',Export_OPNC = '0',CodOPNC='',Export_OPM = '0',CodOPM='',Export_FT = '0',CodFT='',Export_ORC = '0',CodORC='',Export_OPMT = '0',CodOPMT='',Export_NTD = '0',CodNTD='',Export_NTC = '0',CodNTC='',Export_VND = '0',CodVND='',Export_DEV = '0',CodDEV='',Export_EMP = '0',CodEMP='',Export_ENC = '0',CodENC='',Export_NC = '0',Cod_NC='' WHERE CODIGO_AUTO = @CodDocumento"
                    cmd.Connection = cn
                    ' Type 24 runs its own copy of type 13's VND steps, beginning with this Open.
                    cn.Open()
                    cmd.ExecuteNonQuery()

                    cmd.CommandType = CommandType.Text
                    ' Example: a header whose Codigo is 'V-8' ends with Export_VND 1 and CodVND
                    ' 'V-8'.
                    cmd.CommandText = "UPDATE DOCUMENTO_CB SET Export_VND = 1, CodVND = Codigo WHERE CODIGO_AUTO = @CodDocumento"
                    cmd.Connection = cn
                    cmd.ExecuteNonQuery()

                    cmd.CommandType = CommandType.Text
                    cmd.CommandText = "UPDATE DOCUMENTO_LN SET Export_GRM = '0',CodGRM='',Export_GT = '0',CodGT='',Export_GTO = '0',CodGTO='',Export_OP = '0',CodOP='',Export_OPNC = '0',CodOPNC='',Export_OPM = '0',CodOPM='',Export_FT = '0',CodFT='',Export_ORC = '0',CodORC='',Export_OPMT = '0',CodOPMT='',Export_NTD = '0',CodNTD='',Export_NTC = '0',CodNTC='',Export_VND = '0',CodVND='',Export_DEV = '0',CodDEV='',Export_EMP = '0',CodEMP='',Export_ENC = '0',CodENC='',Export_NC = '0',Cod_NC='' WHERE CODIGO = @CodDocumento"
                    cmd.Connection = cn
                    cmd.ExecuteNonQuery()

                    With cmd
                        .CommandType = CommandType.Text
                        ' This writes the same VND line statement as type 13, so the lines carry
                        ' the same mark whichever of the two types ran.
                        .CommandText = "UPDATE DOCUMENTO_LN SET Export_VND = 1, CodVND = (SELECT CODIGO FROM DOCUMENTO_CB WHERE CODIGO_AUTO = @CodDocumento) WHERE CODIGO = @CodDocumento"
                        .Connection = cn
                    End With
                    ' Once this returns, the VND pair is set on the header and its lines.
                    cmd.ExecuteNonQuery()

                ' Type "25" ends with Export_NC set to 1 in the header and its lines.
                Case "25"

                    cmd.CommandType = CommandType.Text
                    cmd.CommandText = "UPDATE DOCUMENTO_CB SET Export_GRM = '0',CodGRM='',Export_GT = '0',CodGT='',Export_GTO = '0',CodGTO='',Export_OP = '0',CodOP='',Export_OPNC = '0',CodOPNC='',Export_OPM = '0',CodOPM='',Export_FT = '0',CodFT='',Export_ORC = '0',CodORC='',Export_OPMT = '0',CodOPMT='',Export_NTD = '0',CodNTD='',Export_NTC = '0',CodNTC='',Export_VND = '0',CodVND='',Export_DEV = '0',CodDEV='',Export_EMP = '0',CodEMP='',Export_ENC = '0',CodENC='',Export_NC = '0',Cod_NC='' WHERE CODIGO_AUTO = @CodDocumento"
                    cmd.Connection = cn
                    ' Type 25 is the only branch that marks the NC pair. Its Open sits at the same
                    ' step as in the other branches.
                    cn.Open()
                    cmd.ExecuteNonQuery()

                    cmd.CommandType = CommandType.Text
                    ' The NC code column is spelled Cod_NC, with an underscore, unlike the other
                    ' code columns. The reset and mark statements in both tables use that
                    ' spelling. Example: Codigo 'X-1' gives Cod_NC 'X-1' and Export_NC 1.
                    cmd.CommandText = "UPDATE DOCUMENTO_CB SET Export_NC = 1, Cod_NC = Codigo WHERE CODIGO_AUTO = @CodDocumento"
                    cmd.Connection = cn
                    cmd.ExecuteNonQuery()

                    cmd.CommandType = CommandType.Text
                    cmd.CommandText = "UPDATE DOCUMENTO_LN SET Export_GRM = '0',CodGRM='',Export_GT = '0',CodGT='',Export_GTO = '0',CodGTO='',Export_OP = '0',CodOP='',Export_OPNC = '0',CodOPNC='',Export_OPM = '0',CodOPM='',Export_FT = '0',CodFT='',Export_ORC = '0',CodORC='',Export_OPMT = '0',CodOPMT='',Export_NTD = '0',CodNTD='',Export_NTC = '0',CodNTC='',Export_VND = '0',CodVND='',Export_DEV = '0',CodDEV='',Export_EMP = '0',CodEMP='',Export_ENC = '0',CodENC='',Export_NC = '0',Cod_NC='' WHERE CODIGO = @CodDocumento"
                    cmd.Connection = cn
                    cmd.ExecuteNonQuery()

                    With cmd
                        .CommandType = CommandType.Text
                        ' The underscore spelling Cod_NC is used on the lines as well. The lines
                        ' get the header's CODIGO in that column.
                        .CommandText = "UPDATE DOCUMENTO_LN SET Export_NC = 1, Cod_NC = (SELECT CODIGO FROM DOCUMENTO_CB WHERE CODIGO_AUTO = @CodDocumento) WHERE CODIGO = @CodDocumento"
                        .Connection = cn
                    End With
                    ' Across all 23 branches, each of the sixteen pairs in the reset list is the
                    ' target of at least one branch. A new pair would have to be added to all 46
                    ' reset strings.
                    cmd.ExecuteNonQuery()

            End Select

            ' The export register's records of the lines exported so far stop counting as billed
            ' (DocumentExportTable.DocumentBilledExportStatus), so the lines may be exported again.
            If cn.State = ConnectionState.Open Then
                ' This runs only when a branch opened the connection and finished without error.
                ' For a type text such as "2" or "15" neither this update nor the success message
                ' happens. Every DocumentExport row whose SId equals the key is updated, and zero
                ' matches raise no error.
                cmd.CommandText = "UPDATE DocumentExport SET IsExportedForce = 1 WHERE SId = @CodDocumento"
                ' The document's flags are already changed when this runs. If this statement
                ' fails, those changes stay in place while the Catch shows its error message.
                cmd.ExecuteNonQuery()
                ' Success is told only here, once every statement of the type's branch has run.
                BrirobexComponents.MessageBox.Show("Documento actualizado com sucesso.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        Catch ex As Exception
            ' A failure in opening the connection or in any statement lands here. The exception
            ' itself is neither shown nor kept; only this fixed message appears.
            BrirobexComponents.MessageBox.Show("Erro ao actualizar linhas a re-exportar!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            ' Finally runs after both the normal path and the Catch, so the connection is closed
            ' either way. Closing a connection that was never opened, as for an unmatched type,
            ' does nothing.
            cn.Close()
        End Try
        ' Every path returns 0, so the result does not tell whether the updates ran.
        Return 0
    End Function

End Class

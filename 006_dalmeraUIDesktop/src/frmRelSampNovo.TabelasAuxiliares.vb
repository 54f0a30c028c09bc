' Sets up and clears nine session-scoped scratch tables used by the report form. Each SQL
' statement is built as a string, stored in the QUERY_NAME property of the shared form-level
' object objExecAtualizaBancoDados, and run by passing that object to
' repositorioExecAtualizaBancoDados.Execute. Both routines reuse that one command holder and
' overwrite its text at every step. sCriaTabelaAuxiliares drops and recreates every table, and
' sDeletaTabelasAuxiliares only empties them, so the tables must already exist when it runs. Both
' routines report failures in a message box instead of raising them.
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE
Imports dalmera.Util

Imports System.Data.SqlClient


Partial Class frmRelSampNovo
    Inherits System.Windows.Forms.Form


#Region "Cria/Deleta tabelas auxiliares"
    ''' <summary>
    ''' Drops and rebuilds all nine scratch tables, so every run gets exactly the column layout
    ''' written here, and any rows left from an earlier run are lost. They are TEMPORARY, so that each
    ''' workstation's session has its own. Both form-level fields must be
    ''' assigned before this runs. If either is Nothing, the first Execute throws, and the Catch
    ''' below only shows a message.
    ''' </summary>
    Private Sub sCriaTabelaAuxiliares()

        ' One Try covers all eighteen statements. The first exception skips every later drop and
        ' create, so the tables after the failing one keep whatever state they had, or are
        ' missing.
        Try

            ' Reused for every statement, and each step overwrites it. The blank reassignments
            ' between steps have no effect on what runs.
            Dim strDropTable As String = ""

            ' DROP TEMPORARY touches only a temporary table of that name, so a permanent table
            ' with the same name is left alone. IF EXISTS lets the first run, when nothing exists
            ' yet, pass without an error.
            strDropTable = "DROP TEMPORARY TABLE IF EXISTS AUX_SAMP_NOVO_BAIXA_RENDA"

            ' The text must be stored on the shared object before Execute, since Execute receives
            ' the object and not the string.
            objExecAtualizaBancoDados.QUERY_NAME = strDropTable

            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            strDropTable = ""
            ' The column list is concatenated piece by piece: every fragment but the last ends
            ' with a comma, and the last closes the parenthesis. A new column therefore belongs
            ' before the REFATURAMENTO line, with its own trailing comma.
            strDropTable = strDropTable + "create temporary table IF NOT EXISTS AUX_SAMP_NOVO_BAIXA_RENDA("
            ' CLASSE is the only 50-character column, and every other value column is VARCHAR(20),
            ' so numbers are held as text. Sorting or comparing them as stored is lexical, so
            ' '100' orders before '9' unless the query converts them first.
            strDropTable = strDropTable + "CLASSE VARCHAR(50),"
            strDropTable = strDropTable + "NCONS  VARCHAR(20),"
            strDropTable = strDropTable + "KWH    VARCHAR(20),"
            strDropTable = strDropTable + "KWHRS  VARCHAR(20),"
            strDropTable = strDropTable + "BANDEIRARS VARCHAR(20),"
            strDropTable = strDropTable + "RECEITA VARCHAR(20),"
            strDropTable = strDropTable + "REVERSO VARCHAR(20),"
            strDropTable = strDropTable + "REVRS   VARCHAR(20),"
            strDropTable = strDropTable + "PIS     VARCHAR(20),"
            strDropTable = strDropTable + "ICMS    VARCHAR(20),"
            strDropTable = strDropTable + "COFINS VARCHAR(20),"
            ' Every one of the nine layouts opens with CLASSE, NCONS and closes with this
            ' one-character column. A longer value is truncated or rejected depending on the
            ' server's SQL mode.
            strDropTable = strDropTable + "REFATURAMENTO CHAR(1))"

            objExecAtualizaBancoDados.QUERY_NAME = strDropTable

            ' This table has twelve columns, so an INSERT without a column list must give twelve
            ' values in exactly this order.
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)


            strDropTable = ""

            ' The same drop-then-create pair repeats once per table. The pairs do not depend on
            ' each other, so their order only decides which tables are already rebuilt when an
            ' error stops the run.
            strDropTable = "DROP TEMPORARY TABLE IF EXISTS AUX_SAMP_NOVO_IMPRESSAOB"

            objExecAtualizaBancoDados.QUERY_NAME = strDropTable

            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            strDropTable = ""
            ' Same twelve-column layout as AUX_SAMP_NOVO_BAIXA_RENDA, column for column, so rows
            ' can move between the two with a positional INSERT ... SELECT *.
            strDropTable = strDropTable + "create temporary table IF NOT EXISTS AUX_SAMP_NOVO_IMPRESSAOB("
            strDropTable = strDropTable + "CLASSE VARCHAR(50),"
            strDropTable = strDropTable + "NCONS  VARCHAR(20),"
            strDropTable = strDropTable + "KWH    VARCHAR(20),"
            strDropTable = strDropTable + "KWHRS  VARCHAR(20),"
            strDropTable = strDropTable + "BANDEIRARS VARCHAR(20),"
            strDropTable = strDropTable + "RECEITA VARCHAR(20),"
            strDropTable = strDropTable + "REVERSO VARCHAR(20),"
            strDropTable = strDropTable + "REVRS   VARCHAR(20),"
            strDropTable = strDropTable + "PIS     VARCHAR(20),"
            strDropTable = strDropTable + "ICMS    VARCHAR(20),"
            strDropTable = strDropTable + "COFINS VARCHAR(20),"
            strDropTable = strDropTable + "REFATURAMENTO CHAR(1))"

            objExecAtualizaBancoDados.QUERY_NAME = strDropTable

            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            strDropTable = ""

            strDropTable = "DROP TEMPORARY TABLE IF EXISTS AUX_SAMP_NOVO_IMPRESSAOB_MG"

            objExecAtualizaBancoDados.QUERY_NAME = strDropTable

            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            strDropTable = ""
            ' Unlike the two tables above, this layout splits KWH into KWHLIDO and KWHFAT, drops
            ' REVRS, and adds REVERSOKWH and RECEITAREV, giving fourteen columns. A positional
            ' copy from AUX_SAMP_NOVO_IMPRESSAOB will not line up.
            strDropTable = strDropTable + "create temporary table IF NOT EXISTS AUX_SAMP_NOVO_IMPRESSAOB_MG("
            strDropTable = strDropTable + "CLASSE     VARCHAR(50), "
            strDropTable = strDropTable + "NCONS      VARCHAR(20), "
            strDropTable = strDropTable + "KWHLIDO    VARCHAR(20), "
            strDropTable = strDropTable + "KWHFAT     VARCHAR(20), "
            strDropTable = strDropTable + "KWHRS      VARCHAR(20), "
            strDropTable = strDropTable + "BANDEIRARS VARCHAR(20), "
            strDropTable = strDropTable + "RECEITA    VARCHAR(20), "
            strDropTable = strDropTable + "REVERSO    VARCHAR(20), "
            strDropTable = strDropTable + "REVERSOKWH   VARCHAR(20), "
            strDropTable = strDropTable + "RECEITAREV VARCHAR(20), "
            strDropTable = strDropTable + "PIS        VARCHAR(20), "
            strDropTable = strDropTable + "ICMS       VARCHAR(20), "
            strDropTable = strDropTable + "COFINS    VARCHAR(20), "
            strDropTable = strDropTable + "REFATURAMENTO CHAR(1))"

            objExecAtualizaBancoDados.QUERY_NAME = strDropTable

            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            strDropTable = ""

            strDropTable = "DROP TEMPORARY TABLE IF EXISTS AUX_SAMP_NOVO_IMPRESSAOB_IA"

            objExecAtualizaBancoDados.QUERY_NAME = strDropTable

            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            strDropTable = ""
            ' Seventeen columns: after the shared totals come a PNORMAL group and a PRESERVA
            ' group, each with KWH, BAN, KWHRS and RECEITA columns. The groups are declared in
            ' different orders (PNORMAL starts with KWH, while PRESERVA lists BAN, then KWHRS,
            ' then KWH), so positional inserts must follow this exact sequence rather than mirror
            ' one group on the other.
            strDropTable = strDropTable + "create temporary table IF NOT EXISTS AUX_SAMP_NOVO_IMPRESSAOB_IA("
            strDropTable = strDropTable + "CLASSE VARCHAR(50), "
            strDropTable = strDropTable + "NCONS  VARCHAR(20), "
            strDropTable = strDropTable + "KWHFAT   VARCHAR(20), "
            strDropTable = strDropTable + "KWHRS  VARCHAR(20), "
            strDropTable = strDropTable + "BANRS  VARCHAR(20), "
            strDropTable = strDropTable + "KWHPNORMAL  VARCHAR(20), "
            strDropTable = strDropTable + "BANPNORMAL  VARCHAR(20), "
            strDropTable = strDropTable + "KWHRSPNORMAL  VARCHAR(20), "
            strDropTable = strDropTable + "RECEITAPNORMAL VARCHAR(20), "
            strDropTable = strDropTable + "BANPRESERVA VARCHAR(20), "
            strDropTable = strDropTable + "KWHRSPRESERVA VARCHAR(20), "
            strDropTable = strDropTable + "KWHPRESERVA VARCHAR(20), "
            strDropTable = strDropTable + "RECEITAPRESERVA VARCHAR(20), "
            strDropTable = strDropTable + "PIS     VARCHAR(20), "
            strDropTable = strDropTable + "ICMS    VARCHAR(20), "
            strDropTable = strDropTable + "COFINS VARCHAR(20), "
            strDropTable = strDropTable + "REFATURAMENTO CHAR(1))"

            objExecAtualizaBancoDados.QUERY_NAME = strDropTable

            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            strDropTable = ""

            strDropTable = "DROP TEMPORARY TABLE IF EXISTS AUX_SAMP_NOVO_IMPRESSAOB_TB"

            objExecAtualizaBancoDados.QUERY_NAME = strDropTable

            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            strDropTable = ""
            ' Twenty-one columns. Three groups, suffixed PONTA, INTER and FORAP, each follow the
            ' same KWH, BAN, KWHRS, RECEITA order and sit between the shared totals and the tax
            ' columns.
            strDropTable = strDropTable + "create temporary table IF NOT EXISTS AUX_SAMP_NOVO_IMPRESSAOB_TB("
            strDropTable = strDropTable + "CLASSE VARCHAR(50),"
            strDropTable = strDropTable + "NCONS  VARCHAR(20),"
            strDropTable = strDropTable + "KWHFAT    VARCHAR(20),"
            strDropTable = strDropTable + "KWHRS  VARCHAR(20),"
            strDropTable = strDropTable + "BANRS    VARCHAR(20),"
            strDropTable = strDropTable + "KWHPONTA  VARCHAR(20),"
            strDropTable = strDropTable + "BANPONTA  VARCHAR(20),"
            strDropTable = strDropTable + "KWHRSPONTA  VARCHAR(20),"
            strDropTable = strDropTable + "RECEITAPONTA  VARCHAR(20),"
            strDropTable = strDropTable + "KWHINTER  VARCHAR(20),"
            strDropTable = strDropTable + "BANINTER  VARCHAR(20),"
            strDropTable = strDropTable + "KWHRSINTER  VARCHAR(20),"
            strDropTable = strDropTable + "RECEITAINTER  VARCHAR(20),"
            strDropTable = strDropTable + "KWHFORAP  VARCHAR(20),"
            strDropTable = strDropTable + "BANFORAP  VARCHAR(20),"
            strDropTable = strDropTable + "KWHRSFORAP  VARCHAR(20),"
            strDropTable = strDropTable + "RECEITAFORAP  VARCHAR(20),"
            strDropTable = strDropTable + "PIS     VARCHAR(20),"
            strDropTable = strDropTable + "ICMS    VARCHAR(20),"
            strDropTable = strDropTable + "COFINS VARCHAR(20),"
            strDropTable = strDropTable + "REFATURAMENTO CHAR(1))"

            objExecAtualizaBancoDados.QUERY_NAME = strDropTable

            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            strDropTable = ""

            strDropTable = "DROP TEMPORARY TABLE IF EXISTS AUX_SAMP_NOVO_IMPRESSAO_USINAS"

            objExecAtualizaBancoDados.QUERY_NAME = strDropTable

            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            strDropTable = ""
            ' The smallest layout has eight columns and no PIS, ICMS or COFINS columns, so code
            ' that fills the tax columns of every table cannot treat this one the same way.
            strDropTable = strDropTable + "create temporary table IF NOT EXISTS AUX_SAMP_NOVO_IMPRESSAO_USINAS("
            strDropTable = strDropTable + "CLASSE VARCHAR(50), "
            strDropTable = strDropTable + "NCONS  VARCHAR(20), "
            strDropTable = strDropTable + "CONTRATADO    VARCHAR(20), "
            strDropTable = strDropTable + "MUSTRS     VARCHAR(20), "
            strDropTable = strDropTable + "DESCONTORS VARCHAR(20), "
            strDropTable = strDropTable + "RECEITARS  VARCHAR(20), "
            strDropTable = strDropTable + "ENCARGORS VARCHAR(20), "
            strDropTable = strDropTable + "REFATURAMENTO CHAR(1))"

            objExecAtualizaBancoDados.QUERY_NAME = strDropTable

            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            strDropTable = ""

            strDropTable = "DROP TEMPORARY TABLE IF EXISTS AUX_SAMP_NOVO_IMPRESSAOA_CONVENCIONAL"

            objExecAtualizaBancoDados.QUERY_NAME = strDropTable

            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            strDropTable = ""
            ' Fourteen columns. KW and KWULT each have a matching RS column, KWRS and KWULTRS,
            ' placed after RECEITA rather than next to them.
            strDropTable = strDropTable + "create temporary table IF NOT EXISTS AUX_SAMP_NOVO_IMPRESSAOA_CONVENCIONAL("
            strDropTable = strDropTable + "CLASSE  VARCHAR(50), "
            strDropTable = strDropTable + "NCONS   VARCHAR(20), "
            strDropTable = strDropTable + "KWH     VARCHAR(20), "
            strDropTable = strDropTable + "KW      VARCHAR(20), "
            strDropTable = strDropTable + "KWULT   VARCHAR(20), "
            strDropTable = strDropTable + "KWHRS   VARCHAR(20), "
            strDropTable = strDropTable + "BANDEIRARS VARCHAR(20), "
            strDropTable = strDropTable + "RECEITA VARCHAR(20), "
            strDropTable = strDropTable + "KWRS    VARCHAR(20), "
            strDropTable = strDropTable + "KWULTRS VARCHAR(20), "
            strDropTable = strDropTable + "PIS     VARCHAR(20), "
            strDropTable = strDropTable + "ICMS    VARCHAR(20), "
            strDropTable = strDropTable + "COFINS  VARCHAR(20), "
            strDropTable = strDropTable + "REFATURAMENTO CHAR(1))"

            objExecAtualizaBancoDados.QUERY_NAME = strDropTable

            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            strDropTable = ""

            strDropTable = "DROP TEMPORARY TABLE IF EXISTS AUX_SAMP_NOVO_IMPRESSAOA_HOROSSAZONAL"

            objExecAtualizaBancoDados.QUERY_NAME = strDropTable

            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            strDropTable = ""
            ' Twenty-two columns, with a PONTA and a FORAP column for each measure. The taxes come
            ' in ICMS, PIS, COFINS order, unlike the PIS, ICMS, COFINS order of the B and
            ' convencional layouts, which matters for any insert that relies on position.
            strDropTable = strDropTable + "create temporary table IF NOT EXISTS AUX_SAMP_NOVO_IMPRESSAOA_HOROSSAZONAL("
            strDropTable = strDropTable + "CLASSE VARCHAR(50),"
            strDropTable = strDropTable + "NCONS  VARCHAR(20),"
            strDropTable = strDropTable + "KWHPONTA    VARCHAR(20),"
            strDropTable = strDropTable + "KWHFORAP  VARCHAR(20),"
            strDropTable = strDropTable + "KWPONTA VARCHAR(20),"
            strDropTable = strDropTable + "KWFORAP VARCHAR(20),"
            strDropTable = strDropTable + "KWULTPONTA VARCHAR(20),"
            strDropTable = strDropTable + "KWULTFORAP   VARCHAR(20),"
            strDropTable = strDropTable + "KWHRSPONTA     VARCHAR(20),"
            strDropTable = strDropTable + "KWHRSFORAP    VARCHAR(20),"
            strDropTable = strDropTable + "BANDEIRAPONTA VARCHAR(20),"
            strDropTable = strDropTable + "BANDEIRAFORAP VARCHAR(20),"
            strDropTable = strDropTable + "RECEITAPONTA VARCHAR(20),"
            strDropTable = strDropTable + "RECEITAFORAP VARCHAR(20),"
            strDropTable = strDropTable + "KWRSPONTA VARCHAR(20),"
            strDropTable = strDropTable + "KWRSFORAP VARCHAR(20),"
            strDropTable = strDropTable + "KWRSULTPONTA VARCHAR(20),"
            strDropTable = strDropTable + "KWRSULTFORAP VARCHAR(20),"
            strDropTable = strDropTable + "ICMS VARCHAR(20),"
            strDropTable = strDropTable + "PIS VARCHAR(20),"
            strDropTable = strDropTable + "COFINS VARCHAR(20),"
            strDropTable = strDropTable + "REFATURAMENTO CHAR(1))"

            objExecAtualizaBancoDados.QUERY_NAME = strDropTable

            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)


            strDropTable = ""

            strDropTable = "DROP TEMPORARY TABLE IF EXISTS AUX_SAMP_NOVO_IMPRESSAOA_LIVRE"

            objExecAtualizaBancoDados.QUERY_NAME = strDropTable

            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            strDropTable = ""
            ' Thirty-four columns. This layout has the same sixteen PONTA and FORAP columns as the
            ' horossazonal table, in the same order. DESCPROV, DESCREAL, DEVCCEE and COBCCEE,
            ' followed by their four _KWH counterparts, come ahead of them, and four ENCARGO
            ' columns come after them. The ICMS, PIS, COFINS order is kept.
            strDropTable = strDropTable + "create temporary table IF NOT EXISTS AUX_SAMP_NOVO_IMPRESSAOA_LIVRE("
            strDropTable = strDropTable + "CLASSE VARCHAR(50),"
            strDropTable = strDropTable + "NCONS  VARCHAR(20),"
            strDropTable = strDropTable + "DESCPROV  VARCHAR(20),"
            strDropTable = strDropTable + "DESCREAL  VARCHAR(20),"
            strDropTable = strDropTable + "DEVCCEE  VARCHAR(20),"
            strDropTable = strDropTable + "COBCCEE  VARCHAR(20),"
            strDropTable = strDropTable + "DESCPROV_KWH  VARCHAR(20),"
            strDropTable = strDropTable + "DESCREAL_KWH  VARCHAR(20),"
            strDropTable = strDropTable + "DEVCCEE_KWH  VARCHAR(20),"
            strDropTable = strDropTable + "COBCCEE_KWH  VARCHAR(20),"
            strDropTable = strDropTable + "KWHPONTA    VARCHAR(20),"
            strDropTable = strDropTable + "KWHFORAP  VARCHAR(20),"
            strDropTable = strDropTable + "KWPONTA VARCHAR(20),"
            strDropTable = strDropTable + "KWFORAP VARCHAR(20),"
            strDropTable = strDropTable + "KWULTPONTA VARCHAR(20),"
            strDropTable = strDropTable + "KWULTFORAP   VARCHAR(20),"
            strDropTable = strDropTable + "KWHRSPONTA     VARCHAR(20),"
            strDropTable = strDropTable + "KWHRSFORAP    VARCHAR(20),"
            strDropTable = strDropTable + "BANDEIRAPONTA VARCHAR(20),"
            strDropTable = strDropTable + "BANDEIRAFORAP VARCHAR(20),"
            strDropTable = strDropTable + "RECEITAPONTA VARCHAR(20),"
            strDropTable = strDropTable + "RECEITAFORAP VARCHAR(20),"
            strDropTable = strDropTable + "KWRSPONTA VARCHAR(20),"
            strDropTable = strDropTable + "KWRSFORAP VARCHAR(20),"
            strDropTable = strDropTable + "KWRSULTPONTA VARCHAR(20),"
            strDropTable = strDropTable + "KWRSULTFORAP VARCHAR(20),"
            strDropTable = strDropTable + "ENCARGOPONTA VARCHAR(20),"
            strDropTable = strDropTable + "ENCARGOFORAP VARCHAR(20),"
            strDropTable = strDropTable + "ENCARGORSPONTA VARCHAR(20),"
            strDropTable = strDropTable + "ENCARGORSFORAP VARCHAR(20),"
            strDropTable = strDropTable + "ICMS VARCHAR(20),"
            strDropTable = strDropTable + "PIS VARCHAR(20),"
            strDropTable = strDropTable + "COFINS VARCHAR(20),"
            strDropTable = strDropTable + "REFATURAMENTO CHAR(1))"

            objExecAtualizaBancoDados.QUERY_NAME = strDropTable

            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

        Catch ex As Exception
            ' The error is shown but not rethrown, so the caller continues as though all tables
            ' were rebuilt. The text comes from the Err object, which Visual Basic fills from the
            ' caught exception.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: sCriaTabelaAuxiliares" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Empties all nine scratch tables while keeping their structure, so a new run can refill them
    ''' without rebuilding. Each table must already exist for the session running these statements,
    ''' so sCriaTabelaAuxiliares has to have created them first.
    ''' </summary>
    Private Sub sDeletaTabelasAuxiliares()

        ' As in the create routine, the first failing DELETE skips all later ones. Tables after it
        ' keep their old rows, and a following fill could mix old and new data.
        Try

            Dim strDropTable As String = ""

            ' An unfiltered DELETE removes every row but keeps the table and its columns, unlike
            ' the DROP in sCriaTabelaAuxiliares.
            strDropTable = "delete from AUX_SAMP_NOVO_BAIXA_RENDA"
            objExecAtualizaBancoDados.QUERY_NAME = strDropTable
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            strDropTable = ""
            strDropTable = "delete from AUX_SAMP_NOVO_IMPRESSAOB"
            objExecAtualizaBancoDados.QUERY_NAME = strDropTable
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            strDropTable = ""
            strDropTable = "delete from AUX_SAMP_NOVO_IMPRESSAOB_MG"
            objExecAtualizaBancoDados.QUERY_NAME = strDropTable
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            strDropTable = ""
            strDropTable = "delete from AUX_SAMP_NOVO_IMPRESSAOB_IA"
            objExecAtualizaBancoDados.QUERY_NAME = strDropTable
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            strDropTable = ""
            strDropTable = "delete from AUX_SAMP_NOVO_IMPRESSAOB_TB"
            objExecAtualizaBancoDados.QUERY_NAME = strDropTable
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            strDropTable = ""
            strDropTable = "delete from AUX_SAMP_NOVO_IMPRESSAOA_CONVENCIONAL"
            objExecAtualizaBancoDados.QUERY_NAME = strDropTable
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            strDropTable = ""
            ' Here USINAS follows CONVENCIONAL, unlike the create order, which makes no difference
            ' because no table depends on another. Each name must still match exactly the one used
            ' when the table was created.
            strDropTable = "delete from AUX_SAMP_NOVO_IMPRESSAO_USINAS"
            objExecAtualizaBancoDados.QUERY_NAME = strDropTable
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            strDropTable = ""
            strDropTable = "delete from AUX_SAMP_NOVO_IMPRESSAOA_HOROSSAZONAL"
            objExecAtualizaBancoDados.QUERY_NAME = strDropTable
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            strDropTable = ""
            strDropTable = "delete from AUX_SAMP_NOVO_IMPRESSAOA_LIVRE"
            objExecAtualizaBancoDados.QUERY_NAME = strDropTable
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

        Catch ex As Exception
            ' As above, the failure is only shown, and the caller cannot tell from this routine
            ' whether the tables were emptied.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: sDeletaTabelasAuxiliares" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

#End Region

End Class

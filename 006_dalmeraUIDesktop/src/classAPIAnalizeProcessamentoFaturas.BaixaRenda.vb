' Checks whether a consumer unit has a NIS record. One method does this through a repository
' lookup keyed on zone, book, account, unit and CPF. The other builds a SQL query on the `nis`
' table for records valid at a base date. That second method also picks a class code from the
' record's social-discount flag and stores the record id in the shared field strCodigoTabelaNis.
' Both methods rethrow any exception to the caller.
Imports GemBox.Spreadsheet
Imports System.Windows.Forms
Imports MetroFramework

Partial Public Class classAPIAnalizeProcessamentoFaturas

    ''' <summary>
    ''' Returns True when Select_1 yields at least one row for the filter entity built below, and
    ''' False on an empty result.
    ''' </summary>
    Public Function ChecaNis(ByVal astrZona As String,
                             ByVal astrLivro As String,
                             ByVal astrConta As String,
                             ByVal alngUnidId As Int32,
                             ByVal astrCpf As String) As Boolean

        Dim objRepositorio As New dalmera.BLL.Repositorio.repositorioNis
        Dim entidNis As New dalmera.ENTIDADE.entidadeNis

        Dim blnRetorno As Boolean
        Try

            blnRetorno = False

            entidNis.CPF = astrCpf
            entidNis.ZONA = astrZona
            entidNis.LIVRO = astrLivro
            entidNis.CONTA = astrConta
            entidNis.UNID_ID = alngUnidId
            entidNis.EVENTO = "D"
            entidNis.NIS = ""

            Dim dt As DataTable = objRepositorio.Select_1(entidNis)

            If dt.Rows.Count <> 0 Then
                blnRetorno = True
            End If

            ChecaNis = blnRetorno

        Catch exp As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns True when a matching row exists. astrClasse is written only in that case and
    ''' otherwise keeps the caller's value.
    ''' </summary>
    Public Function isBaixaRenda_Novo(ByVal alngConsId As Int32,
                                      ByVal alngUnidId As Int32,
                                      ByVal dteBase As Date,
                                      Optional ByRef astrClasse As String = "") As Boolean

        Dim SQL As String = ""
        Dim querys As New ENTIDADE.entidadeAtualizaBancoDados
        Dim dao As New BLL.Repositorio.repositorioAtualizaBancoDados

        Dim dt As DataTable

        Dim blnRetorno As Boolean = False

        Try

            SQL = ""
            SQL &= " SELECT * " & vbCrLf
            SQL &= " FROM `nis` " & vbCrLf
            SQL &= String.Format(" WHERE `nis`.`unid_id` = '{0}' ", alngUnidId) & vbCrLf
            SQL &= String.Format("   AND `nis`.`cons_id` = '{0}' ", alngConsId) & vbCrLf
            ' A record counts at dteBase if it is active and was registered on or before that day,
            ' or if it is inactive but was deactivated after it. For example, a record deactivated
            ' the day after the base date still counts, while one deactivated on the base date
            ' does not.
            SQL &= String.Format("   AND (    (`nis`.`ativo` = True  AND `data_cadastro`   <= '{0}') ", dteBase.ToString("yyyy-MM-dd")) & vbCrLf
            SQL &= String.Format("         OR (`nis`.`ativo` = False AND `data_desativacao` > '{0}')", dteBase.ToString("yyyy-MM-dd")) & vbCrLf
            SQL &= "       ) " & vbCrLf
            SQL &= " " & vbCrLf

            querys.QUERY_NAME = SQL

            dt = dao.Consultar2(querys)

            If dt.Rows.Count > 0 Then

                ' Only the first row is read. A flag of "S" gives "9110", and any other value
                ' gives "9105".
                astrClasse = If(dt.Rows(0)("desconto_social").ToString = "S", "9110", "9105")

                blnRetorno = True

                ' This field is left unchanged when no row matches.
                strCodigoTabelaNis = dt.Rows(0)("id").ToString

            Else
                blnRetorno = False
            End If


        Catch ex As Exception
            ' Any exception is passed on to the caller.
            Throw
        End Try

        Return blnRetorno

    End Function

End Class

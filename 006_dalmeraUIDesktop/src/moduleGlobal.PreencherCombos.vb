' Fills Windows Forms combo boxes and pads text to a fixed width. Most Preencher routines make a
' placeholder entity keyed 0 (or "0"), query the matching repository, insert the placeholder at
' index 0 and bind the list through DataSource with display and value members. A few Tarifa and
' TarifaComposicao routines instead bind the raw query result, with no placeholder and no value
' member. The setting-driven routines clear Items, read a ';'-separated list through GetConfig and
' add "Selecione" plus its pieces; when the setting comes back empty they store a default with
' SetConfig. Each public routine catches its own errors, and only PreencherUf and the
' entity-taking PreencherMunic show the message.
Imports dalmera.BLL
Imports dalmera.BLL.Repositorio
Imports System.Collections.Generic
Imports dalmera.ENTIDADE
Partial Public Module moduleGlobal

    ''' <summary>
    ''' Returns the trimmed text padded or cut to aintTamanho characters, using the first character
    ''' of astrCaracter as the fill. Only the first letter of astrAlinhamento, upper-cased, picks
    ''' the case, so "esquerda" behaves like "E". Any other letter matches no case and the function
    ''' returns Nothing, as it also does when the empty Catch swallows an exception.
    ''' </summary>
    Public Function PreencheCampo(astrCampo As String, aintTamanho As Integer, Optional astrCaracter As String = " ",
                        Optional astrAlinhamento As String = "D") As String
        Try
            Dim strTipoAlinhamento As String = Left(UCase(astrAlinhamento), 1) ' Tipo de alinhamento
            ' Trimming first means surrounding spaces never count toward the width, so "  42 " is
            ' handled as "42".
            Dim strCampo As String = Trim(astrCampo) ' Campo a ser formatado

            Select Case strTipoAlinhamento
                ' The fill goes before the text and Right keeps the last aintTamanho characters.
                ' For example, "42" at width 5 with fill "0" builds "0000042" and returns "00042".
                ' Text longer than the width loses its leading characters, so "123456" at width 4
                ' becomes "3456".
                Case "E"
                    ' Alinhamento a esquerda
                    PreencheCampo = Right(New String(CType(astrCaracter, Char), aintTamanho) & strCampo, aintTamanho)
                ' The fill goes after the text and Left keeps the first aintTamanho characters.
                ' For example, "42" at width 5 with fill "0" gives "42000", while "123456" at
                ' width 4 becomes "1234".
                Case "D"
                    ' Alinhamento a direita
                    PreencheCampo = Left((strCampo & New String(CType(astrCaracter, Char), aintTamanho)), aintTamanho)
                Case "C"
                    ' Alinhamento ao centro
                    Dim dblaux As Double = Arredondar(CType(aintTamanho, Double) / 2, 0)
                    dblaux = dblaux - Arredondar(CType(Len(strCampo), Double) / 2, 0)
                    ' If either pad count comes out negative, which a text longer than the width
                    ' can cause, New String throws and the function returns Nothing through the
                    ' empty Catch.
                    PreencheCampo = (
                        New String(CType(astrCaracter, Char), CType(dblaux, Integer)) & strCampo &
                        New String(CType(astrCaracter, Char),
                                     CType((aintTamanho - (dblaux + Len(strCampo))), Integer)))
            End Select
        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' The code-0 placeholder is inserted after the query, so it is always first whatever order the
    ''' repository returns. A SelectedValue of 0 therefore means nothing was chosen. If the query
    ''' throws, the error is shown and the combo keeps its previous contents.
    ''' </summary>
    Public Sub PreencherUf(ByRef vLista As ComboBox)
        Dim _retorno As New dalmera.BLL.Repositorio.repositorioUf
        Dim lista As New List(Of entidadeUf)
        Try
            Dim obj As New entidadeUf
            obj.CODNUM = 0
            obj.UF = " Selecione"
            lista = _retorno.SelectOthersTables(obj)
            lista.Insert(0, obj)
            vLista.DataSource = lista
            vLista.DisplayMember = "UF"
            vLista.ValueMember = "CODNUM"
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' The caller's entidadeMunic has its code and name overwritten. It is passed to the query with
    ''' whatever other fields it carries and is then inserted as the code-0 first item.
    ''' </summary>
    Public Sub PreencherMunic(ByRef vLista As ComboBox, ByRef objMunic As entidadeMunic)
        Dim _retorno As New dalmera.BLL.Repositorio.repositorioMunic
        Dim lista As New List(Of entidadeMunic)
        Try
            objMunic.CODNUM = 0
            objMunic.NOME = " Selecione"
            lista = _retorno.SelectOthersTables(objMunic)
            lista.Insert(0, objMunic)
            vLista.DataSource = lista
            vLista.DisplayMember = "NOME"
            vLista.ValueMember = "CODNUM"
        Catch ex As Exception
            ' Only this overload and PreencherUf report a failed query in a message box.
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Same placeholder-first binding as PreencherUf, but with a fresh placeholder and
    ''' SelectOthersTables_2. Any exception is ignored silently.
    ''' </summary>
    Public Sub PreencherMunic(ByRef vLista As ComboBox)
        Dim _retorno As New dalmera.BLL.Repositorio.repositorioMunic
        Dim lista As New List(Of entidadeMunic)
        Try
            Dim obj As New entidadeMunic
            obj.CODNUM = 0
            obj.NOME = " Selecione"
            lista = _retorno.SelectOthersTables_2(obj)
            lista.Insert(0, obj)
            vLista.DataSource = lista
            vLista.DisplayMember = "NOME"
            vLista.ValueMember = "CODNUM"
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Works like the entity-taking PreencherMunic: the caller's entidadeDistrito is reset to code
    ''' 0 and " Selecione", used as the query argument and inserted first. Errors are ignored.
    ''' </summary>
    Public Sub PreencherDistrito(ByRef vLista As ComboBox, ByRef objDistrito As entidadeDistrito)
        Dim _retorno As New dalmera.BLL.Repositorio.repositorioDistrito
        Dim lista As New List(Of entidadeDistrito)
        Try
            objDistrito.CODNUM = 0
            objDistrito.NOME = " Selecione"
            lista = _retorno.SelectOthersTables(objDistrito)
            lista.Insert(0, objDistrito)
            vLista.DataSource = lista
            vLista.DisplayMember = "NOME"
            vLista.ValueMember = "CODNUM"
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Same caller-supplied placeholder pattern for entidadeBairro; the caller's object becomes the
    ''' code-0 first item.
    ''' </summary>
    Public Sub PreencherBairro(ByRef vLista As ComboBox, ByRef objBairro As entidadeBairro)
        Dim _retorno As New dalmera.BLL.Repositorio.repositorioBairro
        Dim lista As New List(Of entidadeBairro)
        Try
            objBairro.CODNUM = 0
            objBairro.NOME = " Selecione"
            lista = _retorno.SelectOthersTables(objBairro)
            lista.Insert(0, objBairro)
            vLista.DataSource = lista
            vLista.DisplayMember = "NOME"
            vLista.ValueMember = "CODNUM"
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' The key here is BAN_ID and the text is NMBCO, so SelectedValue returns BAN_ID and 0 marks
    ''' the placeholder. The caller's object is reset and inserted first.
    ''' </summary>
    Public Sub PreencherBanco(ByRef vLista As ComboBox, ByRef objBanco As entidadeBanco)
        Dim _retorno As New dalmera.BLL.Repositorio.repositorioBanco
        Dim lista As New List(Of entidadeBanco)
        Try
            objBanco.BAN_ID = 0
            objBanco.NMBCO = " Selecione"
            lista = _retorno.SelectOthersTables(objBanco)
            lista.Insert(0, objBanco)
            vLista.DataSource = lista
            vLista.DisplayMember = "NMBCO"
            vLista.ValueMember = "BAN_ID"
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Builds its own placeholder and queries through SelectOthersTables_1, otherwise binding like
    ''' the entity-taking overload.
    ''' </summary>
    Public Sub PreencherBanco(ByRef vLista As ComboBox)
        Dim _retorno As New dalmera.BLL.Repositorio.repositorioBanco
        Dim lista As New List(Of entidadeBanco)
        Try
            Dim obj As New entidadeBanco
            obj.BAN_ID = 0
            obj.NMBCO = " Selecione"
            lista = _retorno.SelectOthersTables_1(obj)
            lista.Insert(0, obj)
            vLista.DataSource = lista
            vLista.DisplayMember = "NMBCO"
            vLista.ValueMember = "BAN_ID"
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' NUM gets the text "0" and DESCRI the placeholder text; the query goes through
    ''' SelectOthersTables_3 and the list is bound by NUM.
    ''' </summary>
    Public Sub PreencherTarifa(ByRef vLista As ComboBox)
        Dim _retorno As New dalmera.BLL.Repositorio.repositorioTarifa
        Dim lista As New List(Of entidadeTarifa)
        Try
            Dim obj As New entidadeTarifa
            obj.NUM = "0"
            obj.DESCRI = " Selecione"
            lista = _retorno.SelectOthersTables_3(obj)
            lista.Insert(0, obj)
            vLista.DataSource = lista
            vLista.DisplayMember = "DESCRI"
            vLista.ValueMember = "NUM"
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Binds the query result as is, with no placeholder and no ValueMember. The first returned row
    ''' sits at index 0, and SelectedValue yields the selected entidadeTarifa itself rather than a
    ''' key.
    ''' </summary>
    Public Sub PreencherTarifa(ByRef vLista As ComboBox, ByRef objTarifa As entidadeTarifa)
        Dim _retorno As New dalmera.BLL.Repositorio.repositorioTarifa
        Dim lista As New List(Of entidadeTarifa)
        Try
            lista = _retorno.SelectOthersTables_1(objTarifa)
            vLista.DataSource = lista
            vLista.DisplayMember = "REFERENCIA"
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Same raw binding by REFERENCIA as the two-argument overload, but it passes an empty
    ''' entidadeTarifa to SelectOthersTables_2.
    ''' </summary>
    Public Sub PreencherTarifa_1(ByRef vLista As ComboBox)
        Dim _retorno As New dalmera.BLL.Repositorio.repositorioTarifa
        Dim lista As New List(Of entidadeTarifa)
        Try
            Dim obj As New entidadeTarifa
            lista = _retorno.SelectOthersTables_2(obj)
            vLista.DataSource = lista
            vLista.DisplayMember = "REFERENCIA"
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Raw binding of TarifaComposicao rows shown by REFERENCIA, with no placeholder and no
    ''' ValueMember.
    ''' </summary>
    Public Sub PreencherTarifaComposicao(ByRef vLista As ComboBox)
        Dim _retorno As New dalmera.BLL.Repositorio.repositorioTarifaComposicao
        Dim lista As New List(Of entidadeTarifaComposicao)
        Try
            Dim obj As New entidadeTarifaComposicao
            lista = _retorno.SelectOthersTables(obj)
            vLista.DataSource = lista
            vLista.DisplayMember = "REFERENCIA"
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Placeholder keyed by CODIGO 0 and shown through DESCRICAO. Errors are ignored.
    ''' </summary>
    Public Sub PreencherClasse(ByRef vLista As ComboBox)
        Dim _retorno As New dalmera.BLL.Repositorio.repositorioClasse
        Dim lista As New List(Of entidadeClasse)
        Try
            Dim obj As New entidadeClasse
            obj.CODIGO = 0
            obj.DESCRICAO = " Selecione"
            lista = _retorno.SelectOthersTables(obj)
            lista.Insert(0, obj)
            vLista.DataSource = lista
            vLista.DisplayMember = "DESCRICAO"
            vLista.ValueMember = "CODIGO"
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Items come from the "tipo.situacao" setting, split on ';', after a fixed "Selecione" at
    ''' index 0. When GetConfig returns an empty string, the default is written and also listed in
    ''' the combo.
    ''' </summary>
    Public Sub PreencherTipoSituacao(ByRef vLista As ComboBox)
        Dim contador As Integer = 0
        Try
            'Configurando o combobox Tipo 
            vLista.Items.Clear()
            Dim Tipo As String
            ' UCase makes every listed item upper case, so the selected text reads "LIGADO" rather
            ' than "Ligado".
            Tipo = UCase(GetConfig("tipo.situacao", Nothing, Nothing, ""))
            If Tipo <> String.Empty Then
                ' A value ending in ';' yields a trailing empty string, which is skipped.
                PreencherItensConfig(vLista, Tipo)
                contador += 1
            Else
                ' The stored default keeps its mixed case and only the combo copy is upper-cased.
                ' Later calls read the stored value and upper-case it the same way.
                SetConfig("tipo.situacao", "String", "Ligado;Desligado;Inativado;Cortado;Não Ligado;",
                                                    "Ligado;Desligado;Inativado;Cortado;Não Ligado;",
                                                     "Situação da unidade consumidora(Ligado,Desligado,Inativo,Cortado)", 0)
                PreencherItensConfig(vLista, UCase("Ligado;Desligado;Inativado;Cortado;Não Ligado;"))
            End If
        Catch ex As Exception
        End Try
    End Sub
    Public Sub PreencherAgrupa(ByRef vLista As ComboBox)
        Dim _retorno As New dalmera.BLL.Repositorio.repositorioAgrupa
        Dim lista As New List(Of entidadeAgrupa)
        Try
            Dim obj As New entidadeAgrupa
            obj.CODIGO = 0
            obj.DESCRICAO = " Todos"
            lista = _retorno.SelectOthersTables(obj)
            lista.Insert(0, obj)
            vLista.DataSource = lista
            vLista.DisplayMember = "DESCRICAO"
            vLista.ValueMember = "CODIGO"
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Placeholder with ID 0 over DESCRICAO, followed by the entidadeTipoMedidor rows. Errors are
    ''' ignored.
    ''' </summary>
    Public Sub PreencherTipoMedidor(ByRef vLista As ComboBox)
        Dim _retorno As New dalmera.BLL.Repositorio.repositorioTipoMedidor
        Dim ListarRetorno As New List(Of entidadeTipoMedidor)
        Try
            Dim objRetorno As New entidadeTipoMedidor
            objRetorno.ID = 0
            objRetorno.DESCRICAO = " Selecione"
            ListarRetorno = _retorno.SelectOthersTables(objRetorno)
            ListarRetorno.Insert(0, objRetorno)
            vLista.DataSource = ListarRetorno
            vLista.DisplayMember = "DESCRICAO"
            vLista.ValueMember = "ID"
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same ID/DESCRICAO placeholder binding for entidadeCondutor rows.
    ''' </summary>
    Public Sub PreencherCondutor(ByRef vLista As ComboBox)
        Dim _retorno As New dalmera.BLL.Repositorio.repositorioCondutor
        Dim ListarRetorno As New List(Of entidadeCondutor)
        Try
            Dim objRetorno As New entidadeCondutor
            objRetorno.ID = 0
            objRetorno.DESCRICAO = " Selecione"
            ListarRetorno = _retorno.SelectOthersTables(objRetorno)
            ListarRetorno.Insert(0, objRetorno)
            vLista.DataSource = ListarRetorno
            vLista.DisplayMember = "DESCRICAO"
            vLista.ValueMember = "ID"
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Same ID/DESCRICAO placeholder binding for entidadeCorrente rows.
    ''' </summary>
    Public Sub PreencherCorrente(ByRef vLista As ComboBox)
        Dim _retorno As New dalmera.BLL.Repositorio.repositorioCorrente
        Dim ListarRetorno As New List(Of entidadeCorrente)
        Try
            Dim objRetorno As New entidadeCorrente
            objRetorno.ID = 0
            objRetorno.DESCRICAO = " Selecione"
            ListarRetorno = _retorno.SelectOthersTables(objRetorno)
            ListarRetorno.Insert(0, objRetorno)
            vLista.DataSource = ListarRetorno
            vLista.DisplayMember = "DESCRICAO"
            vLista.ValueMember = "ID"
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same ID/DESCRICAO placeholder binding for entidadeTipoPadraoMedicao rows.
    ''' </summary>
    Public Sub PreencherTipoPadraoMedicao(ByRef vLista As ComboBox)
        Dim _retorno As New dalmera.BLL.Repositorio.repositorioTipoPadraoMedicao
        Dim ListarRetorno As New List(Of entidadeTipoPadraoMedicao)
        Try
            Dim objRetorno As New entidadeTipoPadraoMedicao
            objRetorno.ID = 0
            objRetorno.DESCRICAO = " Selecione"
            ListarRetorno = _retorno.SelectOthersTables(objRetorno)
            ListarRetorno.Insert(0, objRetorno)
            vLista.DataSource = ListarRetorno
            vLista.DisplayMember = "DESCRICAO"
            vLista.ValueMember = "ID"
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Same ID/DESCRICAO placeholder binding for entidadeAlimentador rows.
    ''' </summary>
    Public Sub PreencherAlimentador(ByRef vLista As ComboBox)
        Dim _retorno As New dalmera.BLL.Repositorio.repositorioAlimentador
        Dim ListarRetorno As New List(Of entidadeAlimentador)
        Try
            Dim objRetorno As New entidadeAlimentador
            objRetorno.ID = 0
            objRetorno.DESCRICAO = " Selecione"
            ListarRetorno = _retorno.SelectOthersTables(objRetorno)
            ListarRetorno.Insert(0, objRetorno)
            vLista.DataSource = ListarRetorno
            vLista.DisplayMember = "DESCRICAO"
            vLista.ValueMember = "ID"
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' The key here is ID_CONJUNTO and the text is NOME, so SelectedValue 0 means the placeholder.
    ''' </summary>
    Public Sub PreencherConjunto(ByRef vLista As ComboBox)
        Dim _retorno As New dalmera.BLL.Repositorio.repositorioConjunto
        Dim ListarRetorno As New List(Of entidadeConjunto)
        Try
            Dim objRetorno As New entidadeConjunto
            objRetorno.ID_CONJUNTO = 0
            objRetorno.NOME = " Selecione"
            ListarRetorno = _retorno.SelectOthersTables(objRetorno)
            ListarRetorno.Insert(0, objRetorno)
            vLista.DataSource = ListarRetorno
            vLista.DisplayMember = "NOME"
            vLista.ValueMember = "ID_CONJUNTO"
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same setting-driven pattern with the "datas.vencimento" key: the first call on an empty
    ''' setting stores the default and lists it.
    ''' </summary>
    Public Sub PreencherDatasVencimento(ByRef vLista As ComboBox)
        Dim contador As Integer = 0
        Try
            'Configurando o combobox Tipo 
            vLista.Items.Clear()
            Dim Tipo As String
            ' Values stay text: the combo lists "7", "12" and so on after "Selecione", so
            ' SelectedIndex 1 is the first value of the setting.
            Tipo = UCase(GetConfig("datas.vencimento", Nothing, Nothing, ""))
            If Tipo <> String.Empty Then
                ' As in most of the other setting lists, empty pieces are skipped, so a
                ' trailing ';' adds no blank entry.
                PreencherItensConfig(vLista, Tipo)
                contador += 1
            Else
                ' The default is passed without UCase, which changes nothing here because it has
                ' no letters.
                SetConfig("datas.vencimento", "String", "7;12;14;20;25;30;", "7;12;14;20;25;30;", " ", 0)
                PreencherItensConfig(vLista, "7;12;14;20;25;30;")
            End If
        Catch ex As Exception
        End Try
    End Sub
    Public Sub PreencherTensaoFornec(ByRef vLista As ComboBox)
        Dim contador As Integer = 0
        Try
            'Configurando o combobox Tipo 
            vLista.Items.Clear()
            Dim Tipo As String
            ' Entries stay strings such as "11.400", exactly as written in the setting. Nothing
            ' here parses them as numbers.
            Tipo = UCase(GetConfig("tensao.fornec", Nothing, Nothing, ""))
            If Tipo <> String.Empty Then
                ' The stored value ends in ';'; the empty last piece is skipped.
                PreencherItensConfig(vLista, Tipo)
                contador += 1
            Else
                SetConfig("tensao.fornec", "String", "127;220;380;11.400;12.600;13.200;13.800;34.500;69.000;88.000;138.000;",
                                                    "127;220;380;11.400;12.600;13.200;13.800;34.500;69.000;88.000;138.000;",
                                                    " ", 0)
                PreencherItensConfig(vLista, "127;220;380;11.400;12.600;13.200;13.800;34.500;69.000;88.000;138.000;")
            End If
        Catch ex As Exception
        End Try
    End Sub
    Public Sub PreencherFaixaRes(ByRef vLista As ComboBox)
        Dim contador As Integer = 0
        Try
            'Configurando o combobox Tipo 
            vLista.Items.Clear()
            Dim Tipo As String
            Tipo = UCase(GetConfig("divisao.residencial", Nothing, Nothing, ""))
            If Tipo <> String.Empty Then
                ' The stored value ends in ';'; the empty last piece is skipped.
                Dim tarray As String() = Tipo.Split(CType(";", Char))
                vLista.Items.Add("Selecione")
                For Each itemp As String In tarray
                    If itemp <> "" Then
                        vLista.Items.Add(itemp)
                    End If
                Next
                contador += 1
            Else
                SetConfig("divisao.residencial", "String", "30;50;100;150;160;200;300;400;500;1000;999999;",
                                                    "30;50;100;150;160;200;300;400;500;1000;999999;",
                                                     "Limites de consumo residencial para montagem listagem do faturamento", 0)
            End If
        Catch ex As Exception
        End Try
    End Sub
    Public Sub PreencherBaixaRenda(ByRef vLista As ComboBox)
        Dim contador As Integer = 0
        Try
            'Configurando o combobox Tipo 
            vLista.Items.Clear()
            Dim Tipo As String
            Tipo = UCase(GetConfig("divisao.baixarenda", Nothing, Nothing, ""))
            If Tipo <> String.Empty Then
                ' Each split piece goes into the combo after "Selecione", so "30;80" gives
                ' Selecione, 30, 80.
                Dim tarray As String() = Tipo.Split(CType(";", Char))
                vLista.Items.Add("Selecione")
                For Each itemp As String In tarray
                    vLista.Items.Add(itemp)
                Next
                contador += 1
            Else
                SetConfig("divisao.baixarenda", "String", "30;80;100;160;999999;",
                                                    "30;80;100;160;999999;",
                                                    "Limites de consumo residencial baixa renda para montagem listagem do faturamento", 0)
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>"Selecione", then each non-empty piece of the ';'-separated list Tipo.</summary>
    Private Sub PreencherItensConfig(vLista As ComboBox, Tipo As String)
        ' Items are added directly rather than bound through DataSource. After the caller's
        ' Items.Clear, index 0 is "Selecione" and index n is the nth non-empty piece.
        vLista.Items.Add("Selecione")
        ' CType(";", Char) yields the single ';' character. "7;12;" splits into "7", "12" and "",
        ' and the empty last piece is dropped by the check below.
        For Each itemp As String In Tipo.Split(CType(";", Char))
            If itemp <> "" Then
                vLista.Items.Add(itemp)
            End If
        Next
    End Sub
End Module

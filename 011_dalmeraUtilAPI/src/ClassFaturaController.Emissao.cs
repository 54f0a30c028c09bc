using dalmera.ENTIDADE;
using dalmera.UI.Desktop;
using dalmera.BLL;
using dalmera.BLL.Repositorio;
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;

namespace dalmera.Util.API
{
    public partial class ClassFaturaController
    {        /// <summary>
        /// Funcao para gerar fatura que esta no faturamento temporario
        /// </summary>
        /// <param name="strGrupo"></param>
        /// <param name="strZona"></param>
        /// <param name="strLivro"></param>
        /// <param name="strConta"></param>
        /// <param name="strMesAno"></param>
        /// <param name="strUsuarioAPI"></param>
        /// <returns></returns>
        public bool GerarFaturas(string strGrupo, string strZona, string strLivro, string strConta, string strMesAno, string strUsuarioAPI)
        {
            // Generation is delegated entirely to classAPIGerarFaturas; the bool result comes
            // straight from it.
            classAPIGerarFaturas objGerarFaturaAPI = new classAPIGerarFaturas();
            return objGerarFaturaAPI.GerarFaturas(strGrupo, strZona, strLivro, strConta, strMesAno, strUsuarioAPI);
        }

        public entidadeTempFaturaAPIB lPrintAPIGrupoB(string strUsuarioAPI, string strMesAno)
        {
            return new classAPIGerarFaturas().lPrintAPIGrupoB(strUsuarioAPI, strMesAno);
        }

        public entidadeTempFaturaAPIA lPrintAPIGrupoA(string strUsuarioAPI, string strMesAno)
        {
            return new classAPIGerarFaturas().lPrintAPIGrupoA(strUsuarioAPI, strMesAno);
        }

        /// <summary>
        /// Criação de Pix ou Boleto Híbrido (Boleto Normal + Pix com mensagem no boleto)  (gera o código de barras tb)
        /// </summary>
        /// <param name="strGrupo"></param>
        /// <param name="strZona"></param>
        /// <param name="strLivro"></param>
        /// <param name="strConta"></param>
        /// <param name="strMesAno"></param>
        /// <returns></returns>
        public bool GerarPixOuBoletoHibrido(string strEmpresa, string strGrupo, string strZona, string strLivro, string strConta, string strMesAno)
        {
            bool result = false;
            bool houveFalha = false;
            string strBanco = string.Empty;
            string stringWhere = string.Empty;
            string typeScope = string.Empty;

            entidadeBanco objBanco = new entidadeBanco();
            entidadeNfPix objNfPix = new entidadeNfPix();
            repositorioNfPix repositorioNfPix = new repositorioNfPix();
            entidadeNf objNf = new entidadeNf();
            repositorioNf repositorioNf = new repositorioNf();

            // Each filter value goes through EscaparValorSql, so a null argument becomes an empty
            // quoted literal rather than dropping the condition.
            stringWhere += "  AND FATURAS.GRUPO = " + EscaparValorSql(strGrupo) + " ";
            stringWhere += " AND FATURAS.ZONA = " + EscaparValorSql(strZona);
            stringWhere += " AND FATURAS.LIVRO = " + EscaparValorSql(strLivro);
            stringWhere += " AND FATURAS.CONTA = " + EscaparValorSql(strConta);

            objNf.TA = stringWhere;

            //Consulta as faturas pelo grupo, zona, livro, conta
            IList<entidadeNf> lstNf = repositorioNf.SelectOthersTables_8(objNf);

            //  Verifica se existem faturas selecionadas.
            if (lstNf.Count != 0)
            {
                // Percorre as faturas selecionadas.
                foreach (entidadeNf itemNf in lstNf)
                {
                    // verifica se ja existe o registro na tabela nf_pix
                    objNfPix.MESANO = itemNf.MESANO;
                    objNfPix.GRUPO = itemNf.GRUPO;
                    objNfPix.NUMNF = itemNf.NUMNF;
                    // An invoice that already has an nf_pix row for the same MESANO, GRUPO and
                    // NUMNF is not charged again and counts as success.
                    if (repositorioNfPix.Select(objNfPix).Count == 0)
                    {
                        // Zero or negative totals are skipped without changing result, so a list
                        // holding only such invoices returns false.
                        if (itemNf.VALORTOT > 0)
                        {
                            //Nesta função se busca a senha e o convenio no banco, gerar esses dados no código de barras.
                            strBanco = Convert.IsDBNull(itemNf.BANCO_FATUR) ? string.Empty : itemNf.BANCO_FATUR;
                            // Convert.ToInt32 throws on an empty or non-numeric BANCO_FATUR, so a
                            // missing bank code aborts the whole call with an exception.
                            objBanco.BAN_ID = Convert.ToInt32(strBanco);
                            objBanco = CarregaDadosBanco(objBanco);

                            // Only codes 756, 001 and 237 are accepted; any other code marks a
                            // failure and moves on to the next invoice in the list.
                            if (strBanco == "756")
                            {
                                strBanco = "SICOOB";
                            }
                            else if (strBanco == "001")
                            {
                                strBanco = "BANCO DO BRASIL";
                            }
                            else if (strBanco == "237")
                            {
                                strBanco = "BRADESCO";
                            }
                            else
                            {
                                houveFalha = true;
                                continue;
                            }

                            //----> SICOOB          Códigos de barras/ pix não cob. registrada com vencimento
                            if (strBanco == "SICOOB")
                            {
                                // For SICOOB the charge type comes from configuration; a value
                                // other than boletoHibrido or pix generates nothing and leaves
                                // result unchanged.
                                typeScope = Convert.ToString(GetConfig("TYPE.SCOPE.SICOOB"));

                                if (typeScope == "boletoHibrido")
                                {
                                    result = GerarBoletoHibrido(itemNf, strBanco, objBanco, strGrupo, typeScope);
                                }
                                else if (typeScope == "pix")
                                {
                                    result = GerarPix(itemNf, strBanco, objBanco, strGrupo, typeScope);
                                }
                            }
                            //----> BANCO DO BRASIL     Códigos de barras/ pix não cob. registrada com vencimento
                            else if (strBanco == "BANCO DO BRASIL")
                            {
                                // typeScope is still empty here unless an earlier SICOOB invoice
                                // in the same loop set it, because the variable is shared across
                                // iterations.
                                result = GerarBoletoHibrido(itemNf, strBanco, objBanco, strGrupo, typeScope);
                            }
                            //----> BRADESCO            Códigos de barras/ pix não cob. registrada com vencimento
                            else if (strBanco == "BRADESCO")
                            {
                                result = GerarBoletoHibrido(itemNf, strBanco, objBanco, strGrupo, typeScope);
                            }
                            //----> CAIXA ECONOMICA     Códigos de barras/ pix não cob. registrada com vencimento                 
                            else if (strBanco == "CAIXA ECONOMICA")
                            {
                                result = GerarBoletoHibrido(itemNf, strBanco, objBanco, strGrupo, typeScope);
                            }

                            if (!result)
                            {
                                houveFalha = true;
                            }
                        }
                    }
                    else
                    {
                        result = true;
                    }
                }//foreach de lstNf
            }

            // A failure on any invoice makes the whole call report false.
            return result && !houveFalha;
        }

        /// <summary>
        /// Gera pixs hibridos para o sicoob, bb, bradesco e caixa economica
        /// </summary>
        /// <param name="objNf"></param>
        /// <param name="strBanco"></param>
        /// <param name="objBanco"></param>
        /// <param name="grupo"></param>
        /// <param name="typeScope"></param>
        /// <returns></returns>
        private bool GerarBoletoHibrido(entidadeNf objNf, string strBanco, entidadeBanco objBanco, string grupo, string typeScope)
        {
            bool result = false;
            entidadeEmpresa objEmp = new entidadeEmpresa();
            repositorioEmpresa repoEmp = new repositorioEmpresa();
            entidadeBoletoHibrido objBoletoH = new entidadeBoletoHibrido();
            classAPIBoletoHibrido boletoHibrido = new classAPIBoletoHibrido();

            // NUMNF and VALORLIQ are converted to double; a null or non-numeric value throws here.
            objBoletoH.NUMNF = Convert.ToDouble(objNf.NUMNF);
            objBoletoH.ROTA = objNf.ROTA;
            objBoletoH.VALOR = Convert.ToDouble(objNf.VALORLIQ);
            objBoletoH.DATAVENCIMENTO = objNf.DATAVENC;
            objBoletoH.CPFCNPJ = objNf.entidadeUCFATURAMENTO.CPF_CNPJ;
            objBoletoH.NOME = objNf.entidadeUCFATURAMENTO.NOME;
            objBoletoH.ENDERECO = objNf.entidadeUCFATURAMENTO.END;
            objBoletoH.NUMERO = objNf.entidadeUCFATURAMENTO.NUMERO;
            objBoletoH.BAIRRO = objNf.entidadeUCFATURAMENTO.BAIRRO;
            objBoletoH.CIDADE = objNf.entidadeUCFATURAMENTO.CIDADE;
            objBoletoH.CEP = objNf.entidadeUCFATURAMENTO.CEP;
            objBoletoH.UF = objNf.entidadeUCFATURAMENTO.UF;
            objBoletoH.GRUPO = objNf.GRUPO;
            objBoletoH.MESANO = objNf.MESANO;
            // CODBARRAS is filled from CODBARRA_IMAGEM and IMAGEMCODBARRAS from CODBARRA, crossing
            // the two fields.
            objBoletoH.CODBARRAS = objNf.CODBARRA_IMAGEM;
            objBoletoH.IMAGEMCODBARRAS = objNf.CODBARRA;


            // essa linha é para pegar o cep da empresa caso o cep do cliente esteja vazio
            if (String.IsNullOrWhiteSpace(objBoletoH.CEP) || objBoletoH.CEP.Length < 8)
            {
                objEmp.CNPJ = String.Empty;
                IList<entidadeEmpresa> listEmp = repoEmp.Select_1(objEmp);
                // The company CEP is used only when exactly one company row comes back; zero or
                // several rows leave the customer's CEP in place.
                if (listEmp.Count == 1)
                {
                    foreach (entidadeEmpresa item in listEmp)
                    {
                        objBoletoH.CEP = item.CEP;
                    }
                }
            }

            // essa parte de baixo já fica diferente da venda normal pq orientaram de sempre mandar o mesmo número de ctrA
            string ResultRegisterBoleto = String.Empty;
            int BAN_ID = objBanco.BAN_ID;
            bool boletoHibridoBoolean = false;

            // Matching is on the upper-cased bank name, so it must agree with the names assigned
            // in GerarPixOuBoletoHibrido; an unmatched name leaves ResultRegisterBoleto empty,
            // which counts as success.
            switch (strBanco.ToUpper())
            {
                case "SICOOB":
                    ResultRegisterBoleto = boletoHibrido.GerarCodBarrasEPixSicoob(ref objBoletoH, ref BAN_ID, ref boletoHibridoBoolean, ref typeScope);
                    break;
                case "BANCO DO BRASIL":
                    ResultRegisterBoleto = boletoHibrido.GerarCodBarrasEPixBancoDoBrasil(ref objBoletoH, ref BAN_ID, ref boletoHibridoBoolean);
                    break;
                case "BRADESCO":
                    ResultRegisterBoleto = boletoHibrido.GerarCodBarrasEPixBradesco(ref objBoletoH, ref BAN_ID, ref boletoHibridoBoolean);
                    break;
                case "CAIXA ECONOMICA":
                    ResultRegisterBoleto = boletoHibrido.GerarCodBarrasEPixCaixaEconomica(ref objBoletoH, ref BAN_ID, ref boletoHibridoBoolean);
                    break;
            }

            // A non-empty return string from the bank call is treated as an error message, and
            // only an empty or whitespace result means success.
            if (!string.IsNullOrWhiteSpace(ResultRegisterBoleto))
            {
                result = false;
            }
            else
            {
                result = true;
            }

            return result;
        }

        /// <summary>
        /// Gera pix para o sicoob
        /// </summary>
        /// <param name="objNf"></param>
        /// <param name="strBanco"></param>
        /// <param name="objBanco"></param>
        /// <param name="grupo"></param>
        /// <param name="typeScope"></param>
        /// <returns></returns>
        private bool GerarPix(entidadeNf objNf, string strBanco, entidadeBanco objBanco, string grupo, string typeScope)
        {
            bool result = false;
            entidadePix objPix = new entidadePix();
            classAPIPix classPix = new classAPIPix();

            objPix.NUMNF = Convert.ToDouble(objNf.NUMNF);
            objPix.ROTA = objNf.ROTA;
            objPix.VALOR = Convert.ToDouble(objNf.VALORLIQ);
            objPix.DATAVENCIMENTO = objNf.DATAVENC;
            objPix.CPFCNPJ = objNf.entidadeUCFATURAMENTO.CPF_CNPJ;
            objPix.NOME = objNf.entidadeUCFATURAMENTO.NOME;
            // GRUPO comes from the caller's grupo argument, not from the invoice, unlike in
            // GerarBoletoHibrido.
            objPix.GRUPO = grupo;
            objPix.MESANO = objNf.MESANO;

            // essa parte de baixo já fica diferente da venda normal pq orientaram de sempre mandar o mesmo número de ctrA
            string ResultRegisterBoleto = String.Empty;
            int BAN_ID = objBanco.BAN_ID;
            bool boletoHibridoBoolean = false;

            // Only SICOOB is handled; any other bank skips the call and returns true.
            if (strBanco.ToUpper() == "SICOOB")
            {
                ResultRegisterBoleto = classPix.GerarPixSicoob(ref objPix, ref BAN_ID, ref boletoHibridoBoolean, ref typeScope);
            }

            if (!string.IsNullOrWhiteSpace(ResultRegisterBoleto))
            {
                result = false;
            }
            else
            {
                result = true;
            }

            return result;
        }

        /// <summary>
        /// Função para carregar os dados da conta do emitente para gerar o código de barras.
        /// </summary>
        /// <param name="objBanco"></param>
        /// <returns></returns>
        private entidadeBanco CarregaDadosBanco(entidadeBanco objBanco)
        {
            repositorioBanco repObanco = new repositorioBanco();

            // When several rows match, the last one wins; when none match, the incoming object is
            // returned unchanged with only BAN_ID set.
            IList<entidadeBanco> listBanco = repObanco.Select_2(objBanco);
            if (listBanco.Count > 0)
            {
                foreach (var item in listBanco)
                {
                    try
                    {
                        objBanco = item;
                    }
                    catch (Exception)
                    {
                    }
                }
            }

            return objBanco;
        }

        /// <summary>
        ///  GetConfig
        /// 
        ///  Verifica no banco de dados qual o parâmetro desejado e acorda o sistema com as informações obtidas e o deixa configurado dessa forma
        /// </summary>
        /// <param name="pParametro"></param>
        /// <returns></returns>
        private object GetConfig(string pParametro)
        {
            // An unknown parameter yields an empty string, so callers comparing the result with a
            // specific text get no match.
            object valor_parametro = string.Empty; //Armazena o valor do parâmetro que está no banco de dados e será aplicado no sistema          

            entidadeConfiguracoes objConfiguracao = new entidadeConfiguracoes();
            repositorioConfiguracoes repositorioConfiguracoes = new repositorioConfiguracoes();

            //Pesquisa se o parâmetro desejado existe no banco de dados
            objConfiguracao.NOME = pParametro;

            IList<entidadeConfiguracoes> listaConfiguracoes = repositorioConfiguracoes.Select(objConfiguracao);

            if (listaConfiguracoes.Count != 0)
            {
                //Se o parâmetro existe, verifica seu tipo e o valor que contém
                foreach (var item in listaConfiguracoes)
                {
                    // If several rows share a name, the last row's value is returned; numeric
                    // types throw on unparsable text.
                    switch (item.TIPO)
                    {
                        case "String":
                            valor_parametro = item.VALOR;
                            break;
                        case "Número Inteiro":
                            valor_parametro = Convert.ToInt32(item.VALOR);
                            break;
                        case "Número Real":
                            valor_parametro = Convert.ToDouble(item.VALOR);
                            break;
                        case "BOOLEAN":
                        case "Boolean":
                            // Only the exact texts True and TRUE give true; true in lower case or
                            // 1 give false.
                            valor_parametro = Convert.ToBoolean(item.VALOR == "True" || item.VALOR == "TRUE" ? 1 : 0);
                            break;
                        default:
                            valor_parametro = item.VALOR;
                            break;
                    }
                }
            }

            return valor_parametro;
        }

        public byte[] GeraFatura(string numnf, string mesano)
        {
            clsImpressaoFaturas_v2 Relatorio = new clsImpressaoFaturas_v2();
            string where_clause = "";
            // These assignments overwrite process-wide globals on every call, so concurrent calls
            // share the last values written.
            moduleGlobal.gstrBDCMelreLia = dalmera.ENTIDADE.Global.AppSettingsWrapper.GetValue("table_lc");
            moduleGlobal.gstrDBFatwin = dalmera.ENTIDADE.Global.AppSettingsWrapper.GetValue("table_fat");
            moduleGlobal.gstrBDMMelreLia = dalmera.ENTIDADE.Global.AppSettingsWrapper.GetValue("table_medicao_lc");

            where_clause += " WHERE 1 = 1 ";
            // mesano must be MMyyyy, for example 032024 becomes 202403; any other format makes
            // ParseExact throw.
            where_clause += "   AND `nf`.`numnf` = " + EscaparValorSql(numnf) + " AND `nf`.`anomes_fat` = '" + DateTime.ParseExact(mesano, "MMyyyy", CultureInfo.CurrentCulture).ToString("yyyyMM") + "'";

            Relatorio.consulta_por_rota = false;
            Relatorio.tabela_consulta = "nf";
            Relatorio.frente_verso = false;
            Relatorio.imprime_codigo_barras_debito = true;
            Relatorio.imprime_quitacao_debitos = false;
            Relatorio.imprime_logo = true;

            var anomes_fatura = DateTime.ParseExact(mesano, "MMyyyy", CultureInfo.CurrentCulture).ToString("yyyyMM");

            Relatorio.anomes_fat = anomes_fatura;

            //------------ Historico de Fatura Inicio
            Relatorio.historico_periodo = false;
            // Both history bounds parse 01/1900 to 190001; with historico_periodo false they act
            // only as placeholders.
            Relatorio.historico_anomes_inicio = DateTime.ParseExact("01/1900", "MM/yyyy", CultureInfo.CurrentCulture).ToString("yyyyMM");
            Relatorio.historico_anomes_fim = DateTime.ParseExact("01/1900", "MM/yyyy", CultureInfo.CurrentCulture).ToString("yyyyMM");

            Relatorio.where_clause = where_clause;
            // With gerar_arquivo false the PDF is returned as bytes, and nome_arquivo only labels
            // it.
            Relatorio.gerar_arquivo = false;
            Relatorio.nome_arquivo = "FATURA " + numnf + " - REF " + mesano + ".pdf";

            return Relatorio.ImprimeFaturaApi();
        }

        /// <summary>
        /// Devolve o valor como literal SQL entre aspas, com aspas e barras escapadas.
        /// </summary>
        /// <param name="valor"></param>
        /// <returns></returns>
        private static string EscaparValorSql(string valor)
        {
            // Backslashes are doubled before quotes so an escaped quote cannot be re-opened; for
            // example O'Brien\ becomes 'O''Brien\\'.
            return "'" + (valor ?? string.Empty).Replace("\\", "\\\\").Replace("'", "''") + "'";
        }
    }
}

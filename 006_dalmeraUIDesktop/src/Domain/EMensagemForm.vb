' Lists the prompts and error situations of the register screens, and turns each one into a pair
' of texts through an extension method. Several values share one text. Only the error cases fill
' the technical second text.
Imports System.Runtime.CompilerServices

Namespace Global.dalmera.Domain.[Enum]

    ''' <summary>The messages of the register screens (frmGridCadastros and its detail forms).</summary>
    Public Enum EMensagemForm
        Atualizar
        Cancelando
        ConfirmarExclusao
        ErroPersistir
        Fechar
        Inserir
        LimparFiltros
        ''' <summary>
        ''' Has no case of its own, so it gets the Case Else texts.
        ''' </summary>
        MENS_M015
        ModoEdicao
        ModoInclusao
    End Enum

End Namespace

Namespace Global.dalmera.Domain.Global

    Public Module MensagemFormExtensions

        ''' <summary>The message shown to the user (Item1) and its technical text (Item2).</summary>
        <Extension()>
        Public Function ObterMensagens(mensagemForm As dalmera.Domain.[Enum].EMensagemForm) As Tuple(Of String, String)
            Select Case mensagemForm
                ' Atualizar shares its prompt with ModoEdicao, and the next cases pair Inserir
                ' with ModoInclusao and Fechar with Cancelando.
                Case dalmera.Domain.[Enum].EMensagemForm.Atualizar, dalmera.Domain.[Enum].EMensagemForm.ModoEdicao
                    Return Tuple.Create("Confirma a alteração do registro?", String.Empty)
                Case dalmera.Domain.[Enum].EMensagemForm.Inserir, dalmera.Domain.[Enum].EMensagemForm.ModoInclusao
                    Return Tuple.Create("Confirma a inclusão do registro?", String.Empty)
                Case dalmera.Domain.[Enum].EMensagemForm.Fechar, dalmera.Domain.[Enum].EMensagemForm.Cancelando
                    Return Tuple.Create("Deseja fechar a tela? O que não foi salvo será perdido.", String.Empty)
                Case dalmera.Domain.[Enum].EMensagemForm.ConfirmarExclusao
                    Return Tuple.Create("Confirma a exclusão do registro selecionado?", String.Empty)
                Case dalmera.Domain.[Enum].EMensagemForm.LimparFiltros
                    Return Tuple.Create("Deseja limpar os filtros?", String.Empty)
                ' The first text is the same one FacadeFactory.Executar puts in a failed result.
                ' This case and Case Else are the only ones with a non-empty Item2.
                Case dalmera.Domain.[Enum].EMensagemForm.ErroPersistir
                    Return Tuple.Create("Não foi possível concluir a operação.", "Erro ao gravar ou ler os dados.")
                ' Catches MENS_M015 and any integer cast to the enum without a member, so an
                ' unknown value reads as a form that failed to open.
                Case Else
                    Return Tuple.Create("Não foi possível abrir a tela.", "Erro ao criar o formulário.")
            End Select
        End Function

    End Module

End Namespace

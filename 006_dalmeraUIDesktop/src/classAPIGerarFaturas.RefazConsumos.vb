' Recomputes the twelve-slot consumption record of one unit from its invoices and stores it again,
' inside the same class whose PrintAPI part holds lDelete, lInsert and lDeleteTempAll.
' RefazConsumos gets the invoices from repositorioNf.Select_7 and copies each one into a numbered
' slot of one entidadeConsumos. It then passes a key-only entity to lDelete and the full entity to
' lInsert, in that order. Both helpers catch their own exceptions, call lDeleteTempAll with the
' istrUsuarioGeradorFatura field, show a message and return False, and this method ignores that
' result. Exceptions from Select_7 or from the conversions done here reach this method's own
' Catch, which clears the same temporary data through the same field.
Imports dalmera.ENTIDADE
Imports dalmera.BLL.Repositorio
Imports System.Net.Mail
Imports System.Net.Mime
Imports MimeKit
Imports MimeKit.Utils
Imports MailKit
Imports Microsoft.VisualBasic.Compatibility.VB6

''' <summary>
''' classe de geração das faturas
''' </summary>
Partial Public Class classAPIGerarFaturas

    ''' <summary>
    ''' se considerar o item sobrescrito refaz o consumo da unidade verificando se não houve alteração (Recaptura de leitura)
    ''' </summary>
    Private Sub RefazConsumos(alngConsId As Integer,
                              alngUnidId As Integer,
                              astrZona As String,
                              astrLivro As String,
                              astrConta As String,
                              astrMesAno As String)
        ' Rebuilds slots 0 to 11 from the invoices Select_7 returns, then deletes the stored
        ' consumption history for the unit and inserts the slots in one call. When Select_7
        ' returns nothing, the history is deleted and no insert follows, so the unit is left with
        ' no history. Any exception goes to the Catch below.
        Try
            ' lentCon holds the key fields and all twelve slots, and it is the entity finally
            ' handed to lInsert. It is reused across loop passes, so at the end each slot holds
            ' either blank values from the count branches or the fields of exactly one invoice.
            Dim lentCon As New entidadeConsumos

            ' Null or empty zone, book and account all become String.Empty. The delete, the
            ' invoice query and the insert therefore use the same key values.
            lentCon.ZONA = IIf(String.IsNullOrEmpty(astrZona) = True, String.Empty, astrZona)
            ' The book key follows the same rule as the zone, so Nothing and an empty string both
            ' become String.Empty.
            lentCon.LIVRO = IIf(String.IsNullOrEmpty(astrLivro) = True, String.Empty, astrLivro)
            lentCon.CONTA = IIf(String.IsNullOrEmpty(astrConta) = True, String.Empty, astrConta)
            ' The unit id is copied as given. Unlike the three text keys it has no substitute
            ' value, so 0 is stored as 0.
            lentCon.UNID_ID = alngUnidId
            ' The delete key is zone, book, account and unit only. It is kept on a separate
            ' entity, so the CONS_ID set in the loop does not reach it.
            Dim lentDel As New entidadeConsumos
            ' These copies are taken after the normalization above, so a null zone reaches the
            ' delete as String.Empty. The loop later writes the same normalized values into
            ' lentCon for the insert, which keeps the delete key and the insert key in step.
            lentDel.ZONA = lentCon.ZONA
            lentDel.LIVRO = lentCon.LIVRO
            lentDel.CONTA = lentCon.CONTA
            ' The unit id goes to the delete entity unchanged, as the same Integer used for the
            ' insert.
            lentDel.UNID_ID = lentCon.UNID_ID
            '-----------------------------------------------------------------
            Dim lintItens As Int16

            ' This is the countdown for the slot index. Each invoice lowers it before use, so the
            ' first invoice returned fills slot 11, the second fills slot 10, and the twelfth
            ' fills slot 0.
            lintItens = 12
            '-----------------------------------------------------------------
            Dim lentNF As New entidadeNf
            ' Select_7 is the only call made on this repository here.
            Dim lreptNF As New repositorioNf
            '-----------------------------------------------------------------
            lentNF.ZONA = IIf(String.IsNullOrEmpty(astrZona) = True, String.Empty, astrZona)
            ' The invoice filter repeats the String.Empty substitution on the raw parameters
            ' instead of copying from lentCon. A change to the key rule must be made in both
            ' places, or the invoices read and the record replaced stop matching.
            lentNF.LIVRO = IIf(String.IsNullOrEmpty(astrLivro) = True, String.Empty, astrLivro)
            lentNF.CONTA = IIf(String.IsNullOrEmpty(astrConta) = True, String.Empty, astrConta)
            ' Both ids go into the invoice filter entity, alongside the three text keys and the
            ' year-month built below.
            lentNF.CONS_ID = alngConsId
            lentNF.UNID_ID = alngUnidId
            ' Rearranges the month/year text into year followed by month for the invoice filter.
            ' It takes characters 4 to 7, then characters 1 to 2, so "03/2024" gives "202403".
            ' Input in any other layout yields a different key without raising an error.
            lentNF.ANOMES_FAT = Mid(astrMesAno, 4, 4) & Mid(astrMesAno, 1, 2)

            ' The order of this collection decides which invoice lands in which slot. Only its
            ' order and Count are used.
            Dim col1 = lreptNF.Select_7(lentNF)

            ' When the result is empty, only the delete in the Else below runs, so no insert
            ' replaces the deleted history.
            If col1.Count <> 0 Then

                ' With N invoices, the loop fills slots 12-N to 11, and this block blanks slots 0
                ' to 11-N, so every slot ends up set. One invoice blanks slots 0 to 10, and eleven
                ' blank only slot 0. Twelve or more blank none. Blank slots get 0, a single space
                ' and 0001-01-01, the same date the loop writes for an unpaid invoice.
                If col1.Count = 1 Then
                    ' Each slot is a group of eight fields, the same eight the loop sets for a
                    ' filled slot: DIAS, LEIT, MESANO, CONSUMO, DATAPAG, VALOR, OCORRENCIA and
                    ' MEDIA. These blank values are repeated in every count branch below, so a
                    ' change to one of them must be made in all eleven branches.
                    lentCon.DIAS0 = 0
                    ' A reading of 0 is also what a filled slot gets when its invoice has no
                    ' service item text, so a zero reading does not by itself mark a blank slot.
                    lentCon.LEIT0 = 0
                    ' This is a single space, not String.Empty. A test for an empty string
                    ' therefore does not treat a blank slot as empty, while a test on the trimmed
                    ' value does.
                    lentCon.MESANO0 = " "
                    ' A consumption of 0 matches what the loop stores for an invoice with no
                    ' service item text.
                    lentCon.CONSUMO0 = 0
                    ' Day and month are both 01, so this text parses to the same date whether the
                    ' culture reads the day or the month first. The result equals
                    ' DateTime.MinValue.
                    lentCon.DATAPAG0 = Convert.ToDateTime("01/01/0001")
                    ' A null invoice total also becomes 0 in the loop, so a zero value does not by
                    ' itself mark a blank slot.
                    lentCon.VALOR0 = 0
                    ' Blank slots give the occurrence a single space. Filled slots give it the
                    ' integer taken from the last two characters of the event code.
                    lentCon.OCORRENCIA0 = " "
                    ' This is also a space here. A filled slot stores the Double value found for
                    ' the event code in this field.
                    lentCon.MEDIA0 = " "
                    ' From here each group of eight lines blanks the next slot, up to slot 10,
                    ' because the single invoice occupies slot 11.
                    lentCon.DIAS1 = 0
                    lentCon.LEIT1 = 0
                    lentCon.MESANO1 = " "
                    lentCon.CONSUMO1 = 0
                    lentCon.DATAPAG1 = Convert.ToDateTime("01/01/0001")
                    lentCon.VALOR1 = 0
                    lentCon.OCORRENCIA1 = " "
                    lentCon.MEDIA1 = " "
                    lentCon.DIAS2 = 0
                    lentCon.LEIT2 = 0
                    lentCon.MESANO2 = " "
                    lentCon.CONSUMO2 = 0
                    lentCon.DATAPAG2 = Convert.ToDateTime("01/01/0001")
                    lentCon.VALOR2 = 0
                    lentCon.OCORRENCIA2 = " "
                    lentCon.MEDIA2 = " "
                    lentCon.DIAS3 = 0
                    lentCon.LEIT3 = 0
                    lentCon.MESANO3 = " "
                    lentCon.CONSUMO3 = 0
                    lentCon.DATAPAG3 = Convert.ToDateTime("01/01/0001")
                    lentCon.VALOR3 = 0
                    lentCon.OCORRENCIA3 = " "
                    lentCon.MEDIA3 = " "
                    lentCon.DIAS4 = 0
                    lentCon.LEIT4 = 0
                    lentCon.MESANO4 = " "
                    lentCon.CONSUMO4 = 0
                    lentCon.DATAPAG4 = Convert.ToDateTime("01/01/0001")
                    lentCon.VALOR4 = 0
                    lentCon.OCORRENCIA4 = " "
                    lentCon.MEDIA4 = " "
                    lentCon.DIAS5 = 0
                    lentCon.LEIT5 = 0
                    lentCon.MESANO5 = " "
                    lentCon.CONSUMO5 = 0
                    lentCon.DATAPAG5 = Convert.ToDateTime("01/01/0001")
                    lentCon.VALOR5 = 0
                    lentCon.OCORRENCIA5 = " "
                    lentCon.MEDIA5 = " "
                    lentCon.DIAS6 = 0
                    lentCon.LEIT6 = 0
                    lentCon.MESANO6 = " "
                    lentCon.CONSUMO6 = 0
                    lentCon.DATAPAG6 = Convert.ToDateTime("01/01/0001")
                    lentCon.VALOR6 = 0
                    lentCon.OCORRENCIA6 = " "
                    lentCon.MEDIA6 = " "
                    lentCon.DIAS7 = 0
                    lentCon.LEIT7 = 0
                    lentCon.MESANO7 = " "
                    lentCon.CONSUMO7 = 0
                    lentCon.DATAPAG7 = Convert.ToDateTime("01/01/0001")
                    lentCon.VALOR7 = 0
                    lentCon.OCORRENCIA7 = " "
                    lentCon.MEDIA7 = " "
                    lentCon.DIAS8 = 0
                    lentCon.LEIT8 = 0
                    lentCon.MESANO8 = " "
                    lentCon.CONSUMO8 = 0
                    lentCon.DATAPAG8 = Convert.ToDateTime("01/01/0001")
                    lentCon.VALOR8 = 0
                    lentCon.OCORRENCIA8 = " "
                    lentCon.MEDIA8 = " "
                    lentCon.DIAS9 = 0
                    lentCon.LEIT9 = 0
                    lentCon.MESANO9 = " "
                    lentCon.CONSUMO9 = 0
                    lentCon.DATAPAG9 = Convert.ToDateTime("01/01/0001")
                    lentCon.VALOR9 = 0
                    lentCon.OCORRENCIA9 = " "
                    lentCon.MEDIA9 = " "
                    ' Slot 10 is the last one blanked in the one-invoice case, since the loop
                    ' writes that invoice into slot 11.
                    lentCon.DIAS10 = 0
                    lentCon.LEIT10 = 0
                    lentCon.MESANO10 = " "
                    lentCon.CONSUMO10 = 0
                    lentCon.DATAPAG10 = Convert.ToDateTime("01/01/0001")
                    lentCon.VALOR10 = 0
                    lentCon.OCORRENCIA10 = " "
                    lentCon.MEDIA10 = " "

                ElseIf col1.Count = 2 Then
                    ' With two invoices, the loop writes slots 11 and 10, so this branch blanks
                    ' slots 0 through 9. That is ten groups of eight fields, eighty assignments in
                    ' all.
                    lentCon.DIAS0 = 0
                    lentCon.LEIT0 = 0
                    lentCon.MESANO0 = " "
                    lentCon.CONSUMO0 = 0
                    lentCon.DATAPAG0 = Convert.ToDateTime("01/01/0001")
                    lentCon.VALOR0 = 0
                    lentCon.OCORRENCIA0 = " "
                    lentCon.MEDIA0 = " "
                    lentCon.DIAS1 = 0
                    lentCon.LEIT1 = 0
                    lentCon.MESANO1 = " "
                    lentCon.CONSUMO1 = 0
                    lentCon.DATAPAG1 = Convert.ToDateTime("01/01/0001")
                    lentCon.VALOR1 = 0
                    lentCon.OCORRENCIA1 = " "
                    lentCon.MEDIA1 = " "
                    lentCon.DIAS2 = 0
                    lentCon.LEIT2 = 0
                    lentCon.MESANO2 = " "
                    lentCon.CONSUMO2 = 0
                    lentCon.DATAPAG2 = Convert.ToDateTime("01/01/0001")
                    lentCon.VALOR2 = 0
                    lentCon.OCORRENCIA2 = " "
                    lentCon.MEDIA2 = " "
                    lentCon.DIAS3 = 0
                    lentCon.LEIT3 = 0
                    lentCon.MESANO3 = " "
                    lentCon.CONSUMO3 = 0
                    lentCon.DATAPAG3 = Convert.ToDateTime("01/01/0001")
                    lentCon.VALOR3 = 0
                    lentCon.OCORRENCIA3 = " "
                    lentCon.MEDIA3 = " "
                    lentCon.DIAS4 = 0
                    lentCon.LEIT4 = 0
                    lentCon.MESANO4 = " "
                    lentCon.CONSUMO4 = 0
                    lentCon.DATAPAG4 = Convert.ToDateTime("01/01/0001")
                    lentCon.VALOR4 = 0
                    lentCon.OCORRENCIA4 = " "
                    lentCon.MEDIA4 = " "
                    lentCon.DIAS5 = 0
                    lentCon.LEIT5 = 0
                    lentCon.MESANO5 = " "
                    lentCon.CONSUMO5 = 0
                    lentCon.DATAPAG5 = Convert.ToDateTime("01/01/0001")
                    lentCon.VALOR5 = 0
                    lentCon.OCORRENCIA5 = " "
                    lentCon.MEDIA5 = " "
                    lentCon.DIAS6 = 0
                    lentCon.LEIT6 = 0
                    lentCon.MESANO6 = " "
                    lentCon.CONSUMO6 = 0
                    lentCon.DATAPAG6 = Convert.ToDateTime("01/01/0001")
                    lentCon.VALOR6 = 0
                    lentCon.OCORRENCIA6 = " "
                    lentCon.MEDIA6 = " "
                    lentCon.DIAS7 = 0
                    lentCon.LEIT7 = 0
                    lentCon.MESANO7 = " "
                    lentCon.CONSUMO7 = 0
                    lentCon.DATAPAG7 = Convert.ToDateTime("01/01/0001")
                    lentCon.VALOR7 = 0
                    lentCon.OCORRENCIA7 = " "
                    lentCon.MEDIA7 = " "
                    lentCon.DIAS8 = 0
                    lentCon.LEIT8 = 0
                    lentCon.MESANO8 = " "
                    lentCon.CONSUMO8 = 0
                    lentCon.DATAPAG8 = Convert.ToDateTime("01/01/0001")
                    lentCon.VALOR8 = 0
                    lentCon.OCORRENCIA8 = " "
                    lentCon.MEDIA8 = " "
                    lentCon.DIAS9 = 0
                    lentCon.LEIT9 = 0
                    lentCon.MESANO9 = " "
                    lentCon.CONSUMO9 = 0
                    lentCon.DATAPAG9 = Convert.ToDateTime("01/01/0001")
                    lentCon.VALOR9 = 0
                    lentCon.OCORRENCIA9 = " "
                    lentCon.MEDIA9 = " "

                ElseIf col1.Count = 3 Then
                    ' With three invoices, slots 9 to 11 are filled and slots 0 to 8 are blanked
                    ' here, nine groups of eight fields.
                    lentCon.DIAS0 = 0
                    lentCon.LEIT0 = 0
                    lentCon.MESANO0 = " "
                    lentCon.CONSUMO0 = 0
                    lentCon.DATAPAG0 = Convert.ToDateTime("01/01/0001")
                    lentCon.VALOR0 = 0
                    lentCon.OCORRENCIA0 = " "
                    lentCon.MEDIA0 = " "
                    lentCon.DIAS1 = 0
                    lentCon.LEIT1 = 0
                    lentCon.MESANO1 = " "
                    lentCon.CONSUMO1 = 0
                    lentCon.DATAPAG1 = Convert.ToDateTime("01/01/0001")
                    lentCon.VALOR1 = 0
                    lentCon.OCORRENCIA1 = " "
                    lentCon.MEDIA1 = " "
                    lentCon.DIAS2 = 0
                    lentCon.LEIT2 = 0
                    lentCon.MESANO2 = " "
                    lentCon.CONSUMO2 = 0
                    lentCon.DATAPAG2 = Convert.ToDateTime("01/01/0001")
                    lentCon.VALOR2 = 0
                    lentCon.OCORRENCIA2 = " "
                    lentCon.MEDIA2 = " "
                    lentCon.DIAS3 = 0
                    lentCon.LEIT3 = 0
                    lentCon.MESANO3 = " "
                    lentCon.CONSUMO3 = 0
                    lentCon.DATAPAG3 = Convert.ToDateTime("01/01/0001")
                    lentCon.VALOR3 = 0
                    lentCon.OCORRENCIA3 = " "
                    lentCon.MEDIA3 = " "
                    lentCon.DIAS4 = 0
                    lentCon.LEIT4 = 0
                    lentCon.MESANO4 = " "
                    lentCon.CONSUMO4 = 0
                    lentCon.DATAPAG4 = Convert.ToDateTime("01/01/0001")
                    lentCon.VALOR4 = 0
                    lentCon.OCORRENCIA4 = " "
                    lentCon.MEDIA4 = " "
                    lentCon.DIAS5 = 0
                    lentCon.LEIT5 = 0
                    lentCon.MESANO5 = " "
                    lentCon.CONSUMO5 = 0
                    lentCon.DATAPAG5 = Convert.ToDateTime("01/01/0001")
                    lentCon.VALOR5 = 0
                    lentCon.OCORRENCIA5 = " "
                    lentCon.MEDIA5 = " "
                    lentCon.DIAS6 = 0
                    lentCon.LEIT6 = 0
                    lentCon.MESANO6 = " "
                    lentCon.CONSUMO6 = 0
                    lentCon.DATAPAG6 = Convert.ToDateTime("01/01/0001")
                    lentCon.VALOR6 = 0
                    lentCon.OCORRENCIA6 = " "
                    lentCon.MEDIA6 = " "
                    lentCon.DIAS7 = 0
                    lentCon.LEIT7 = 0
                    lentCon.MESANO7 = " "
                    lentCon.CONSUMO7 = 0
                    lentCon.DATAPAG7 = Convert.ToDateTime("01/01/0001")
                    lentCon.VALOR7 = 0
                    lentCon.OCORRENCIA7 = " "
                    lentCon.MEDIA7 = " "
                    lentCon.DIAS8 = 0
                    lentCon.LEIT8 = 0
                    lentCon.MESANO8 = " "
                    lentCon.CONSUMO8 = 0
                    lentCon.DATAPAG8 = Convert.ToDateTime("01/01/0001")
                    lentCon.VALOR8 = 0
                    lentCon.OCORRENCIA8 = " "
                    lentCon.MEDIA8 = " "

                ElseIf col1.Count = 4 Then
                    ' With four invoices, slots 8 to 11 are filled, so this branch blanks slots 0
                    ' to 7.
                    lentCon.DIAS0 = 0
                    lentCon.LEIT0 = 0
                    lentCon.MESANO0 = " "
                    lentCon.CONSUMO0 = 0
                    lentCon.DATAPAG0 = Convert.ToDateTime("01/01/0001")
                    lentCon.VALOR0 = 0
                    lentCon.OCORRENCIA0 = " "
                    lentCon.MEDIA0 = " "
                    lentCon.DIAS1 = 0
                    lentCon.LEIT1 = 0
                    lentCon.MESANO1 = " "
                    lentCon.CONSUMO1 = 0
                    lentCon.DATAPAG1 = Convert.ToDateTime("01/01/0001")
                    lentCon.VALOR1 = 0
                    lentCon.OCORRENCIA1 = " "
                    lentCon.MEDIA1 = " "
                    lentCon.DIAS2 = 0
                    lentCon.LEIT2 = 0
                    lentCon.MESANO2 = " "
                    lentCon.CONSUMO2 = 0
                    lentCon.DATAPAG2 = Convert.ToDateTime("01/01/0001")
                    lentCon.VALOR2 = 0
                    lentCon.OCORRENCIA2 = " "
                    lentCon.MEDIA2 = " "
                    lentCon.DIAS3 = 0
                    lentCon.LEIT3 = 0
                    lentCon.MESANO3 = " "
                    lentCon.CONSUMO3 = 0
                    lentCon.DATAPAG3 = Convert.ToDateTime("01/01/0001")
                    lentCon.VALOR3 = 0
                    lentCon.OCORRENCIA3 = " "
                    lentCon.MEDIA3 = " "
                    lentCon.DIAS4 = 0
                    lentCon.LEIT4 = 0
                    lentCon.MESANO4 = " "
                    lentCon.CONSUMO4 = 0
                    lentCon.DATAPAG4 = Convert.ToDateTime("01/01/0001")
                    lentCon.VALOR4 = 0
                    lentCon.OCORRENCIA4 = " "
                    lentCon.MEDIA4 = " "
                    lentCon.DIAS5 = 0
                    lentCon.LEIT5 = 0
                    lentCon.MESANO5 = " "
                    lentCon.CONSUMO5 = 0
                    lentCon.DATAPAG5 = Convert.ToDateTime("01/01/0001")
                    lentCon.VALOR5 = 0
                    lentCon.OCORRENCIA5 = " "
                    lentCon.MEDIA5 = " "
                    lentCon.DIAS6 = 0
                    lentCon.LEIT6 = 0
                    lentCon.MESANO6 = " "
                    lentCon.CONSUMO6 = 0
                    lentCon.DATAPAG6 = Convert.ToDateTime("01/01/0001")
                    lentCon.VALOR6 = 0
                    lentCon.OCORRENCIA6 = " "
                    lentCon.MEDIA6 = " "
                    lentCon.DIAS7 = 0
                    lentCon.LEIT7 = 0
                    lentCon.MESANO7 = " "
                    lentCon.CONSUMO7 = 0
                    lentCon.DATAPAG7 = Convert.ToDateTime("01/01/0001")
                    lentCon.VALOR7 = 0
                    lentCon.OCORRENCIA7 = " "
                    lentCon.MEDIA7 = " "

                ElseIf col1.Count = 5 Then
                    ' With five invoices, slots 7 to 11 are filled and slots 0 to 6 are blanked.
                    lentCon.DIAS0 = 0
                    lentCon.LEIT0 = 0
                    lentCon.MESANO0 = " "
                    lentCon.CONSUMO0 = 0
                    lentCon.DATAPAG0 = Convert.ToDateTime("01/01/0001")
                    lentCon.VALOR0 = 0
                    lentCon.OCORRENCIA0 = " "
                    lentCon.MEDIA0 = " "
                    lentCon.DIAS1 = 0
                    lentCon.LEIT1 = 0
                    lentCon.MESANO1 = " "
                    lentCon.CONSUMO1 = 0
                    lentCon.DATAPAG1 = Convert.ToDateTime("01/01/0001")
                    lentCon.VALOR1 = 0
                    lentCon.OCORRENCIA1 = " "
                    lentCon.MEDIA1 = " "
                    lentCon.DIAS2 = 0
                    lentCon.LEIT2 = 0
                    lentCon.MESANO2 = " "
                    lentCon.CONSUMO2 = 0
                    lentCon.DATAPAG2 = Convert.ToDateTime("01/01/0001")
                    lentCon.VALOR2 = 0
                    lentCon.OCORRENCIA2 = " "
                    lentCon.MEDIA2 = " "
                    lentCon.DIAS3 = 0
                    lentCon.LEIT3 = 0
                    lentCon.MESANO3 = " "
                    lentCon.CONSUMO3 = 0
                    lentCon.DATAPAG3 = Convert.ToDateTime("01/01/0001")
                    lentCon.VALOR3 = 0
                    lentCon.OCORRENCIA3 = " "
                    lentCon.MEDIA3 = " "
                    lentCon.DIAS4 = 0
                    lentCon.LEIT4 = 0
                    lentCon.MESANO4 = " "
                    lentCon.CONSUMO4 = 0
                    lentCon.DATAPAG4 = Convert.ToDateTime("01/01/0001")
                    lentCon.VALOR4 = 0
                    lentCon.OCORRENCIA4 = " "
                    lentCon.MEDIA4 = " "
                    lentCon.DIAS5 = 0
                    lentCon.LEIT5 = 0
                    lentCon.MESANO5 = " "
                    lentCon.CONSUMO5 = 0
                    lentCon.DATAPAG5 = Convert.ToDateTime("01/01/0001")
                    lentCon.VALOR5 = 0
                    lentCon.OCORRENCIA5 = " "
                    lentCon.MEDIA5 = " "
                    lentCon.DIAS6 = 0
                    lentCon.LEIT6 = 0
                    lentCon.MESANO6 = " "
                    lentCon.CONSUMO6 = 0
                    lentCon.DATAPAG6 = Convert.ToDateTime("01/01/0001")
                    lentCon.VALOR6 = 0
                    lentCon.OCORRENCIA6 = " "
                    lentCon.MEDIA6 = " "

                ElseIf col1.Count = 6 Then
                    ' With six invoices, slots 6 to 11 are filled and slots 0 to 5 are blanked,
                    ' half of the twelve.
                    lentCon.DIAS0 = 0
                    lentCon.LEIT0 = 0
                    lentCon.MESANO0 = " "
                    lentCon.CONSUMO0 = 0
                    lentCon.DATAPAG0 = Convert.ToDateTime("01/01/0001")
                    lentCon.VALOR0 = 0
                    lentCon.OCORRENCIA0 = " "
                    lentCon.MEDIA0 = " "
                    lentCon.DIAS1 = 0
                    lentCon.LEIT1 = 0
                    lentCon.MESANO1 = " "
                    lentCon.CONSUMO1 = 0
                    lentCon.DATAPAG1 = Convert.ToDateTime("01/01/0001")
                    lentCon.VALOR1 = 0
                    lentCon.OCORRENCIA1 = " "
                    lentCon.MEDIA1 = " "
                    lentCon.DIAS2 = 0
                    lentCon.LEIT2 = 0
                    lentCon.MESANO2 = " "
                    lentCon.CONSUMO2 = 0
                    lentCon.DATAPAG2 = Convert.ToDateTime("01/01/0001")
                    lentCon.VALOR2 = 0
                    lentCon.OCORRENCIA2 = " "
                    lentCon.MEDIA2 = " "
                    lentCon.DIAS3 = 0
                    lentCon.LEIT3 = 0
                    lentCon.MESANO3 = " "
                    lentCon.CONSUMO3 = 0
                    lentCon.DATAPAG3 = Convert.ToDateTime("01/01/0001")
                    lentCon.VALOR3 = 0
                    lentCon.OCORRENCIA3 = " "
                    lentCon.MEDIA3 = " "
                    lentCon.DIAS4 = 0
                    lentCon.LEIT4 = 0
                    lentCon.MESANO4 = " "
                    lentCon.CONSUMO4 = 0
                    lentCon.DATAPAG4 = Convert.ToDateTime("01/01/0001")
                    lentCon.VALOR4 = 0
                    lentCon.OCORRENCIA4 = " "
                    lentCon.MEDIA4 = " "
                    lentCon.DIAS5 = 0
                    lentCon.LEIT5 = 0
                    lentCon.MESANO5 = " "
                    lentCon.CONSUMO5 = 0
                    lentCon.DATAPAG5 = Convert.ToDateTime("01/01/0001")
                    lentCon.VALOR5 = 0
                    lentCon.OCORRENCIA5 = " "
                    lentCon.MEDIA5 = " "

                ElseIf col1.Count = 7 Then
                    ' With seven invoices, slots 5 to 11 are filled and slots 0 to 4 are blanked.
                    lentCon.DIAS0 = 0
                    lentCon.LEIT0 = 0
                    lentCon.MESANO0 = " "
                    lentCon.CONSUMO0 = 0
                    lentCon.DATAPAG0 = Convert.ToDateTime("01/01/0001")
                    lentCon.VALOR0 = 0
                    lentCon.OCORRENCIA0 = " "
                    lentCon.MEDIA0 = " "
                    lentCon.DIAS1 = 0
                    lentCon.LEIT1 = 0
                    lentCon.MESANO1 = " "
                    lentCon.CONSUMO1 = 0
                    lentCon.DATAPAG1 = Convert.ToDateTime("01/01/0001")
                    lentCon.VALOR1 = 0
                    lentCon.OCORRENCIA1 = " "
                    lentCon.MEDIA1 = " "
                    lentCon.DIAS2 = 0
                    lentCon.LEIT2 = 0
                    lentCon.MESANO2 = " "
                    lentCon.CONSUMO2 = 0
                    lentCon.DATAPAG2 = Convert.ToDateTime("01/01/0001")
                    lentCon.VALOR2 = 0
                    lentCon.OCORRENCIA2 = " "
                    lentCon.MEDIA2 = " "
                    lentCon.DIAS3 = 0
                    lentCon.LEIT3 = 0
                    lentCon.MESANO3 = " "
                    lentCon.CONSUMO3 = 0
                    lentCon.DATAPAG3 = Convert.ToDateTime("01/01/0001")
                    lentCon.VALOR3 = 0
                    lentCon.OCORRENCIA3 = " "
                    lentCon.MEDIA3 = " "
                    lentCon.DIAS4 = 0
                    lentCon.LEIT4 = 0
                    lentCon.MESANO4 = " "
                    lentCon.CONSUMO4 = 0
                    lentCon.DATAPAG4 = Convert.ToDateTime("01/01/0001")
                    lentCon.VALOR4 = 0
                    lentCon.OCORRENCIA4 = " "
                    lentCon.MEDIA4 = " "

                ElseIf col1.Count = 8 Then
                    ' With eight invoices, slots 4 to 11 are filled and slots 0 to 3 are blanked.
                    lentCon.DIAS0 = 0
                    lentCon.LEIT0 = 0
                    lentCon.MESANO0 = " "
                    lentCon.CONSUMO0 = 0
                    lentCon.DATAPAG0 = Convert.ToDateTime("01/01/0001")
                    lentCon.VALOR0 = 0
                    lentCon.OCORRENCIA0 = " "
                    lentCon.MEDIA0 = " "
                    lentCon.DIAS1 = 0
                    lentCon.LEIT1 = 0
                    lentCon.MESANO1 = " "
                    lentCon.CONSUMO1 = 0
                    lentCon.DATAPAG1 = Convert.ToDateTime("01/01/0001")
                    lentCon.VALOR1 = 0
                    lentCon.OCORRENCIA1 = " "
                    lentCon.MEDIA1 = " "
                    lentCon.DIAS2 = 0
                    lentCon.LEIT2 = 0
                    lentCon.MESANO2 = " "
                    lentCon.CONSUMO2 = 0
                    lentCon.DATAPAG2 = Convert.ToDateTime("01/01/0001")
                    lentCon.VALOR2 = 0
                    lentCon.OCORRENCIA2 = " "
                    lentCon.MEDIA2 = " "
                    lentCon.DIAS3 = 0
                    lentCon.LEIT3 = 0
                    lentCon.MESANO3 = " "
                    lentCon.CONSUMO3 = 0
                    lentCon.DATAPAG3 = Convert.ToDateTime("01/01/0001")
                    lentCon.VALOR3 = 0
                    lentCon.OCORRENCIA3 = " "
                    lentCon.MEDIA3 = " "

                ElseIf col1.Count = 9 Then
                    ' With nine invoices, slots 3 to 11 are filled and only slots 0 to 2 are
                    ' blanked.
                    lentCon.DIAS0 = 0
                    lentCon.LEIT0 = 0
                    lentCon.MESANO0 = " "
                    lentCon.CONSUMO0 = 0
                    lentCon.DATAPAG0 = Convert.ToDateTime("01/01/0001")
                    lentCon.VALOR0 = 0
                    lentCon.OCORRENCIA0 = " "
                    lentCon.MEDIA0 = " "
                    lentCon.DIAS1 = 0
                    lentCon.LEIT1 = 0
                    lentCon.MESANO1 = " "
                    lentCon.CONSUMO1 = 0
                    lentCon.DATAPAG1 = Convert.ToDateTime("01/01/0001")
                    lentCon.VALOR1 = 0
                    lentCon.OCORRENCIA1 = " "
                    lentCon.MEDIA1 = " "
                    lentCon.DIAS2 = 0
                    lentCon.LEIT2 = 0
                    lentCon.MESANO2 = " "
                    lentCon.CONSUMO2 = 0
                    lentCon.DATAPAG2 = Convert.ToDateTime("01/01/0001")
                    lentCon.VALOR2 = 0
                    lentCon.OCORRENCIA2 = " "
                    lentCon.MEDIA2 = " "

                ElseIf col1.Count = 10 Then
                    ' Ten invoices fill slots 2 to 11, so only slots 0 and 1 are blanked.
                    lentCon.DIAS0 = 0
                    lentCon.LEIT0 = 0
                    lentCon.MESANO0 = " "
                    lentCon.CONSUMO0 = 0
                    lentCon.DATAPAG0 = Convert.ToDateTime("01/01/0001")
                    lentCon.VALOR0 = 0
                    lentCon.OCORRENCIA0 = " "
                    lentCon.MEDIA0 = " "
                    lentCon.DIAS1 = 0
                    lentCon.LEIT1 = 0
                    lentCon.MESANO1 = " "
                    lentCon.CONSUMO1 = 0
                    lentCon.DATAPAG1 = Convert.ToDateTime("01/01/0001")
                    lentCon.VALOR1 = 0
                    lentCon.OCORRENCIA1 = " "
                    lentCon.MEDIA1 = " "

                ElseIf col1.Count = 11 Then
                    ' Eleven invoices fill slots 1 to 11, so only slot 0 needs blanking.
                    lentCon.DIAS0 = 0
                    lentCon.LEIT0 = 0
                    lentCon.MESANO0 = " "
                    lentCon.CONSUMO0 = 0
                    lentCon.DATAPAG0 = Convert.ToDateTime("01/01/0001")
                    lentCon.VALOR0 = 0
                    lentCon.OCORRENCIA0 = " "
                    lentCon.MEDIA0 = " "

                End If


                ' All these locals are declared once outside the loop and reused. Each one is
                ' assigned on every path of every pass before it is read, so no value carries over
                ' from the previous invoice.
                Dim ldatLeituraAtual As Date
                Dim ldatLeituraAnterior As Date
                Dim lintDias As Integer
                ' This month/year comes from the invoice itself. The astrMesAno parameter serves
                ' only to build the year-month filter above.
                Dim lstrMesAno As String
                Dim lstrMesAno1 As String
                ' This holds text, not a number. It is tested with IsNumeric before it is stored.
                Dim lintLeits As String
                ' The payment date stays a Date only long enough to be compared with the two
                ' no-payment markers. The slot receives its text form from lstrDataPag.
                Dim ldatDataPag As Date
                Dim lstrDataPag As String
                ' This is a Double, so a null total becomes 0.0. The value is written to the slot
                ' as read, without rounding.
                Dim ldblVlr As Double
                ' This is the service item text in which BuscaVlrItem looks up values by item
                ' code. When it is empty, the lookups are skipped and zeros are used.
                Dim lstrItensServ As String
                ' This holds the ten-character code that starts at the first "90410000", or "0"
                ' when there is none. Only its last two characters reach the slot, as the
                ' occurrence.
                Dim lstrCodEvento As String
                ' This holds the consumption after Arredondar with 0 places, or 0 when the invoice
                ' has no service item text.
                Dim ldblQtdBrutoMed As Double
                Dim ldblVlrEvento As Double

                '------------------------------------------------------------------
                For Each i As entidadeNf In col1

                    ' The decrement comes before use, so slot numbers run from 11 down to 0. From
                    ' the thirteenth invoice on, the counter goes below zero and no branch below
                    ' matches. Those invoices are read but stored nowhere.
                    lintItens -= 1

                    ' A null reading date becomes 1900-01-01. IIf evaluates both branches, so
                    ' i.DATALEIT is read even when it is null.
                    ldatLeituraAtual = IIf(IsDBNull(i.DATALEIT) = True,
                                                "1900-01-01",
                                                i.DATALEIT)

                    ' The fallback is year-month-day text, and assigning the Object that IIf
                    ' returns to a Date converts it to 1900-01-01. With both dates null, both
                    ' sides hold the same date and the day count below is 0.
                    ldatLeituraAnterior = IIf(IsDBNull(i.DATALEITANT) = True,
                                              "1900-01-01",
                                              i.DATALEITANT)

                    ' Counts whole days between the two readings, so 2024-02-10 to 2024-03-11
                    ' gives 30. With both dates null the result is 0. With only the earlier one
                    ' null, the count runs from 1900-01-01.
                    lintDias = DateDiff(DateInterval.Day, ldatLeituraAnterior, ldatLeituraAtual)

                    ' When MESANO and the cancelled month/year are both null or blank, the slot
                    ' receives String.Empty. That differs from the single space written into
                    ' blanked slots.
                    lstrMesAno = IIf(IsDBNull(i.MESANO) = True,
                                     String.Empty,
                                     i.MESANO)


                    ' A non-blank cancelled month/year replaces MESANO in the slot. Trimming makes
                    ' a value of only spaces count as blank.
                    lstrMesAno1 = Trim(IIf(IsDBNull(i.CANCELADA_MESANO) = True,
                                     String.Empty,
                                     i.CANCELADA_MESANO))


                    ' A null payment date becomes 1900-01-01, which the check below folds into
                    ' 0001-01-01.
                    ldatDataPag = IIf(IsDBNull(i.DATAPAG) = True,
                                    "1900-01-01",
                                    i.DATAPAG)

                    ' A null total is stored as 0.
                    ldblVlr = IIf(IsDBNull(i.VALORTOT) = True,
                                    0,
                                    i.VALORTOT)

                    ' Null service text becomes String.Empty, so Len below is 0 and the zero
                    ' branch applies to this invoice.
                    lstrItensServ = IIf(IsDBNull(i.ITENSSERV) = True, String.Empty, i.ITENSSERV)


                    ' A 1900-01-01 date (from null) and 0001-01-01 both mean no payment, and both
                    ' are written as "0001-01-01" to match the blanked slots. Every other date
                    ' goes out as yyyy-MM-dd text.
                    If ldatDataPag = CDate("01/01/1900") Or ldatDataPag = CDate("01/01/0001") Then
                        ' This is the same 0001-01-01 date written for blanked slots, here as
                        ' text. A null payment date and a true 0001-01-01 therefore end up
                        ' identical in the stored record.
                        lstrDataPag = "0001-01-01"
                    Else
                        ' For example, a payment on 5 March 2024 becomes "2024-03-05". In this
                        ' pattern MM is the month, while mm would be minutes.
                        lstrDataPag = Format(ldatDataPag, "yyyy-MM-dd")
                    End If


                    '90410000+
                    If Len(lstrItensServ) > 0 Then

                        ' The reading and consumption are looked up in the service item text by
                        ' fixed item codes. The consumption goes through Arredondar with 0 places
                        ' before it is stored.
                        lintLeits = moduleGlobal.BuscaVlrItem(lstrItensServ, "0302990039")
                        ' Arredondar is applied here without an IsNumeric test. The reading, by
                        ' contrast, is tested only when it is written to its slot.
                        ldblQtdBrutoMed = Arredondar(moduleGlobal.BuscaVlrItem(lstrItensServ, "030201008"), 0)
                        '-----------------------------------------
                        If InStr(1, lstrItensServ, "90410000") > 0 Then

                            ' The event code is the ten characters starting where "90410000" first
                            ' occurs. Only that first occurrence is used. If fewer than ten
                            ' characters remain, Mid returns the shorter tail.
                            lstrCodEvento = Mid(lstrItensServ, InStr(1, lstrItensServ, "90410000"), 10)

                            ' The whole ten-character code is passed back to BuscaVlrItem as the
                            ' item to look up. For text that holds "9041000012", the value found
                            ' for that item ends up in the slot's MEDIA.
                            ldblVlrEvento = moduleGlobal.BuscaVlrItem(lstrItensServ, lstrCodEvento)

                        Else

                            ' Assigning 0 to this string gives "0", so the occurrence written to
                            ' the slot is 0.
                            lstrCodEvento = 0
                            ' With no event code in the text, MEDIA gets 0, the same value as for
                            ' an invoice with no service text at all.
                            ldblVlrEvento = 0

                        End If

                    Else

                        ' With no service item text, the reading, consumption, event code and
                        ' event value all become 0.
                        lintLeits = 0
                        ' Assigning 0 to the String lintLeits gives "0". That passes IsNumeric, so
                        ' the slot's reading goes through Arredondar as "0".
                        ldblQtdBrutoMed = 0
                        lstrCodEvento = 0
                        ldblVlrEvento = 0

                    End If

                    ' These are the same key values used before the delete. They are set again on
                    ' every pass without change.
                    lentCon.ZONA = IIf(String.IsNullOrEmpty(astrZona) = True, String.Empty, astrZona)
                    lentCon.LIVRO = IIf(String.IsNullOrEmpty(astrLivro) = True, String.Empty, astrLivro)
                    lentCon.CONTA = IIf(String.IsNullOrEmpty(astrConta) = True, String.Empty, astrConta)

                    lentCon.UNID_ID = alngUnidId
                    ' CONS_ID is set only here. It is therefore on the entity for the insert, but
                    ' not on the separate entity used for the delete.
                    lentCon.CONS_ID = alngConsId

                    ' lintItens picks the slot. Each branch below sets the same eight fields with
                    ' its own numeric suffix, so a change to how one field is computed must be
                    ' repeated in all twelve branches.
                    If lintItens = 0 Then

                        ' This is the day count from DateDiff above, 0 when both reading dates
                        ' were null.
                        lentCon.DIAS0 = lintDias
                        ' A numeric reading goes through Arredondar with 0 places. Any other value
                        ' is stored as its own text, with null or empty becoming String.Empty.
                        If IsNumeric(lintLeits) Then
                            ' IsNumeric already rules out an empty string, so the inner IIf always
                            ' passes lintLeits itself. A reading of "1234" reaches Arredondar as
                            ' "1234" with 0 places.
                            lentCon.LEIT0 = Arredondar(IIf(String.IsNullOrEmpty(lintLeits) = True, String.Empty, lintLeits), 0)
                        Else
                            ' IsNumeric returns False for an empty string, so an empty reading
                            ' lands here and is stored as String.Empty. Any other text that is not
                            ' numeric is stored unchanged.
                            lentCon.LEIT0 = IIf(String.IsNullOrEmpty(lintLeits) = True, String.Empty, lintLeits)
                        End If

                        ' Uses the cancelled month/year when it is not empty, otherwise the
                        ' invoice's MESANO.
                        lentCon.MESANO0 = IIf(IIf(String.IsNullOrEmpty(lstrMesAno1) = True, String.Empty, lstrMesAno1) <> String.Empty, lstrMesAno1, lstrMesAno)

                        ' The consumption is the rounded value from the service text, or 0 when
                        ' the text is empty.
                        lentCon.CONSUMO0 = ldblQtdBrutoMed
                        ' The payment date comes from the yyyy-MM-dd text built above. That text
                        ' is set on every pass, so the empty branch never applies.
                        lentCon.DATAPAG0 = IIf(String.IsNullOrEmpty(lstrDataPag) = True, String.Empty, lstrDataPag)
                        ' The total is stored exactly as read from VALORTOT, or 0 when it was
                        ' null.
                        lentCon.VALOR0 = ldblVlr
                        ' The occurrence is the last two characters of the event code, read as an
                        ' integer. "9041000012" gives 12, and "0" gives 0. If those two characters
                        ' are not digits, CInt throws, and the rebuild ends in the Catch without
                        ' inserting.
                        lentCon.OCORRENCIA0 = CInt(Microsoft.VisualBasic.Right(lstrCodEvento, 2))


                        ' MEDIA0 receives the value found for the event code, or 0 when the text
                        ' has no event code.
                        lentCon.MEDIA0 = ldblVlrEvento

                    ElseIf lintItens = 1 Then

                        ' Slot 1 receives the eleventh invoice returned. Each branch from here on
                        ' matches slot 0 apart from the suffix, and slot k always holds invoice
                        ' number 12 minus k in the order Select_7 returns them.
                        lentCon.DIAS1 = lintDias
                        If IsNumeric(lintLeits) Then
                            lentCon.LEIT1 = Arredondar(IIf(String.IsNullOrEmpty(lintLeits) = True, String.Empty, lintLeits), 0)
                        Else
                            lentCon.LEIT1 = IIf(String.IsNullOrEmpty(lintLeits) = True, String.Empty, lintLeits)
                        End If

                        lentCon.MESANO1 = IIf(IIf(String.IsNullOrEmpty(lstrMesAno1) = True, String.Empty, lstrMesAno1) <> String.Empty, lstrMesAno1, lstrMesAno)

                        lentCon.CONSUMO1 = ldblQtdBrutoMed
                        lentCon.DATAPAG1 = IIf(String.IsNullOrEmpty(lstrDataPag) = True, String.Empty, lstrDataPag)
                        lentCon.VALOR1 = ldblVlr
                        lentCon.OCORRENCIA1 = CInt(Microsoft.VisualBasic.Right(lstrCodEvento, 2))


                        lentCon.MEDIA1 = ldblVlrEvento

                    ElseIf lintItens = 2 Then

                        ' Slot 2 receives the tenth invoice returned. It stays blank when fewer
                        ' than ten come back.
                        lentCon.DIAS2 = lintDias
                        If IsNumeric(lintLeits) Then
                            lentCon.LEIT2 = Arredondar(IIf(String.IsNullOrEmpty(lintLeits) = True, String.Empty, lintLeits), 0)
                        Else
                            lentCon.LEIT2 = IIf(String.IsNullOrEmpty(lintLeits) = True, String.Empty, lintLeits)
                        End If

                        lentCon.MESANO2 = IIf(IIf(String.IsNullOrEmpty(lstrMesAno1) = True, String.Empty, lstrMesAno1) <> String.Empty, lstrMesAno1, lstrMesAno)

                        lentCon.CONSUMO2 = ldblQtdBrutoMed
                        lentCon.DATAPAG2 = IIf(String.IsNullOrEmpty(lstrDataPag) = True, String.Empty, lstrDataPag)
                        lentCon.VALOR2 = ldblVlr
                        lentCon.OCORRENCIA2 = CInt(Microsoft.VisualBasic.Right(lstrCodEvento, 2))


                        lentCon.MEDIA2 = ldblVlrEvento


                    ElseIf lintItens = 3 Then

                        ' Slot 3 receives the ninth invoice returned, and it is blank for eight or
                        ' fewer.
                        lentCon.DIAS3 = lintDias
                        If IsNumeric(lintLeits) Then
                            lentCon.LEIT3 = Arredondar(IIf(String.IsNullOrEmpty(lintLeits) = True, String.Empty, lintLeits), 0)
                        Else
                            lentCon.LEIT3 = IIf(String.IsNullOrEmpty(lintLeits) = True, String.Empty, lintLeits)
                        End If

                        lentCon.MESANO3 = IIf(IIf(String.IsNullOrEmpty(lstrMesAno1) = True, String.Empty, lstrMesAno1) <> String.Empty, lstrMesAno1, lstrMesAno)

                        lentCon.CONSUMO3 = ldblQtdBrutoMed
                        lentCon.DATAPAG3 = IIf(String.IsNullOrEmpty(lstrDataPag) = True, String.Empty, lstrDataPag)
                        lentCon.VALOR3 = ldblVlr
                        lentCon.OCORRENCIA3 = CInt(Microsoft.VisualBasic.Right(lstrCodEvento, 2))


                        lentCon.MEDIA3 = ldblVlrEvento


                    ElseIf lintItens = 4 Then

                        ' Slot 4 receives the eighth invoice returned, and it is blank for seven
                        ' or fewer.
                        lentCon.DIAS4 = lintDias
                        If IsNumeric(lintLeits) Then
                            lentCon.LEIT4 = Arredondar(IIf(String.IsNullOrEmpty(lintLeits) = True, String.Empty, lintLeits), 0)
                        Else
                            lentCon.LEIT4 = IIf(String.IsNullOrEmpty(lintLeits) = True, String.Empty, lintLeits)
                        End If

                        lentCon.MESANO4 = IIf(IIf(String.IsNullOrEmpty(lstrMesAno1) = True, String.Empty, lstrMesAno1) <> String.Empty, lstrMesAno1, lstrMesAno)

                        lentCon.CONSUMO4 = ldblQtdBrutoMed
                        lentCon.DATAPAG4 = IIf(String.IsNullOrEmpty(lstrDataPag) = True, String.Empty, lstrDataPag)
                        lentCon.VALOR4 = ldblVlr
                        lentCon.OCORRENCIA4 = CInt(Microsoft.VisualBasic.Right(lstrCodEvento, 2))


                        lentCon.MEDIA4 = ldblVlrEvento

                    ElseIf lintItens = 5 Then

                        ' Slot 5 receives the seventh invoice returned, and it is blank for six or
                        ' fewer.
                        lentCon.DIAS5 = lintDias
                        If IsNumeric(lintLeits) Then
                            lentCon.LEIT5 = Arredondar(IIf(String.IsNullOrEmpty(lintLeits) = True, String.Empty, lintLeits), 0)
                        Else
                            lentCon.LEIT5 = IIf(String.IsNullOrEmpty(lintLeits) = True, String.Empty, lintLeits)
                        End If

                        lentCon.MESANO5 = IIf(IIf(String.IsNullOrEmpty(lstrMesAno1) = True, String.Empty, lstrMesAno1) <> String.Empty, lstrMesAno1, lstrMesAno)

                        lentCon.CONSUMO5 = ldblQtdBrutoMed
                        lentCon.DATAPAG5 = IIf(String.IsNullOrEmpty(lstrDataPag) = True, String.Empty, lstrDataPag)
                        lentCon.VALOR5 = ldblVlr
                        lentCon.OCORRENCIA5 = CInt(Microsoft.VisualBasic.Right(lstrCodEvento, 2))


                        lentCon.MEDIA5 = ldblVlrEvento


                    ElseIf lintItens = 6 Then

                        ' Slot 6 receives the sixth invoice returned, and it is blank for five or
                        ' fewer.
                        lentCon.DIAS6 = lintDias
                        If IsNumeric(lintLeits) Then
                            lentCon.LEIT6 = Arredondar(IIf(String.IsNullOrEmpty(lintLeits) = True, String.Empty, lintLeits), 0)
                        Else
                            lentCon.LEIT6 = IIf(String.IsNullOrEmpty(lintLeits) = True, String.Empty, lintLeits)
                        End If

                        lentCon.MESANO6 = IIf(IIf(String.IsNullOrEmpty(lstrMesAno1) = True, String.Empty, lstrMesAno1) <> String.Empty, lstrMesAno1, lstrMesAno)

                        lentCon.CONSUMO6 = ldblQtdBrutoMed
                        lentCon.DATAPAG6 = IIf(String.IsNullOrEmpty(lstrDataPag) = True, String.Empty, lstrDataPag)
                        lentCon.VALOR6 = ldblVlr
                        lentCon.OCORRENCIA6 = CInt(Microsoft.VisualBasic.Right(lstrCodEvento, 2))


                        lentCon.MEDIA6 = ldblVlrEvento

                    ElseIf lintItens = 7 Then

                        ' Slot 7 receives the fifth invoice returned, and it is blank for four or
                        ' fewer.
                        lentCon.DIAS7 = lintDias
                        If IsNumeric(lintLeits) Then
                            lentCon.LEIT7 = Arredondar(IIf(String.IsNullOrEmpty(lintLeits) = True, String.Empty, lintLeits), 0)
                        Else
                            lentCon.LEIT7 = IIf(String.IsNullOrEmpty(lintLeits) = True, String.Empty, lintLeits)
                        End If

                        lentCon.MESANO7 = IIf(IIf(String.IsNullOrEmpty(lstrMesAno1) = True, String.Empty, lstrMesAno1) <> String.Empty, lstrMesAno1, lstrMesAno)

                        lentCon.CONSUMO7 = ldblQtdBrutoMed
                        lentCon.DATAPAG7 = IIf(String.IsNullOrEmpty(lstrDataPag) = True, String.Empty, lstrDataPag)
                        lentCon.VALOR7 = ldblVlr
                        lentCon.OCORRENCIA7 = CInt(Microsoft.VisualBasic.Right(lstrCodEvento, 2))


                        lentCon.MEDIA7 = ldblVlrEvento

                    ElseIf lintItens = 8 Then

                        ' Slot 8 receives the fourth invoice returned, and it is blank for three
                        ' or fewer.
                        lentCon.DIAS8 = lintDias
                        If IsNumeric(lintLeits) Then
                            lentCon.LEIT8 = Arredondar(IIf(String.IsNullOrEmpty(lintLeits) = True, String.Empty, lintLeits), 0)
                        Else
                            lentCon.LEIT8 = IIf(String.IsNullOrEmpty(lintLeits) = True, String.Empty, lintLeits)
                        End If

                        lentCon.MESANO8 = IIf(IIf(String.IsNullOrEmpty(lstrMesAno1) = True, String.Empty, lstrMesAno1) <> String.Empty, lstrMesAno1, lstrMesAno)

                        lentCon.CONSUMO8 = ldblQtdBrutoMed
                        lentCon.DATAPAG8 = IIf(String.IsNullOrEmpty(lstrDataPag) = True, String.Empty, lstrDataPag)
                        lentCon.VALOR8 = ldblVlr
                        lentCon.OCORRENCIA8 = CInt(Microsoft.VisualBasic.Right(lstrCodEvento, 2))


                        lentCon.MEDIA8 = ldblVlrEvento

                    ElseIf lintItens = 9 Then

                        ' Slot 9 receives the third invoice returned, and it is blank for two or
                        ' fewer.
                        lentCon.DIAS9 = lintDias
                        If IsNumeric(lintLeits) Then
                            lentCon.LEIT9 = Arredondar(IIf(String.IsNullOrEmpty(lintLeits) = True, String.Empty, lintLeits), 0)
                        Else
                            lentCon.LEIT9 = IIf(String.IsNullOrEmpty(lintLeits) = True, String.Empty, lintLeits)
                        End If

                        lentCon.MESANO9 = IIf(IIf(String.IsNullOrEmpty(lstrMesAno1) = True, String.Empty, lstrMesAno1) <> String.Empty, lstrMesAno1, lstrMesAno)

                        lentCon.CONSUMO9 = ldblQtdBrutoMed
                        lentCon.DATAPAG9 = IIf(String.IsNullOrEmpty(lstrDataPag) = True, String.Empty, lstrDataPag)
                        lentCon.VALOR9 = ldblVlr
                        lentCon.OCORRENCIA9 = CInt(Microsoft.VisualBasic.Right(lstrCodEvento, 2))


                        lentCon.MEDIA9 = ldblVlrEvento

                    ElseIf lintItens = 10 Then

                        ' Slot 10 receives the second invoice returned, so it is filled whenever
                        ' Select_7 returns at least two.
                        lentCon.DIAS10 = lintDias
                        If IsNumeric(lintLeits) Then
                            lentCon.LEIT10 = Arredondar(IIf(String.IsNullOrEmpty(lintLeits) = True, String.Empty, lintLeits), 0)
                        Else
                            lentCon.LEIT10 = IIf(String.IsNullOrEmpty(lintLeits) = True, String.Empty, lintLeits)
                        End If

                        lentCon.MESANO10 = IIf(IIf(String.IsNullOrEmpty(lstrMesAno1) = True, String.Empty, lstrMesAno1) <> String.Empty, lstrMesAno1, lstrMesAno)

                        lentCon.CONSUMO10 = ldblQtdBrutoMed
                        lentCon.DATAPAG10 = IIf(String.IsNullOrEmpty(lstrDataPag) = True, String.Empty, lstrDataPag)
                        lentCon.VALOR10 = ldblVlr
                        lentCon.OCORRENCIA10 = CInt(Microsoft.VisualBasic.Right(lstrCodEvento, 2))


                        lentCon.MEDIA10 = ldblVlrEvento

                    ElseIf lintItens = 11 Then

                        ' Slot 11 always comes from the first invoice returned. It is the one slot
                        ' the blanking above never touches, because any non-empty result fills it.
                        lentCon.DIAS11 = lintDias
                        If IsNumeric(lintLeits) Then
                            lentCon.LEIT11 = Arredondar(IIf(String.IsNullOrEmpty(lintLeits) = True, String.Empty, lintLeits), 0)
                        Else
                            lentCon.LEIT11 = IIf(String.IsNullOrEmpty(lintLeits) = True, String.Empty, lintLeits)
                        End If

                        lentCon.MESANO11 = IIf(IIf(String.IsNullOrEmpty(lstrMesAno1) = True, String.Empty, lstrMesAno1) <> String.Empty, lstrMesAno1, lstrMesAno)

                        lentCon.CONSUMO11 = ldblQtdBrutoMed
                        lentCon.DATAPAG11 = IIf(String.IsNullOrEmpty(lstrDataPag) = True, String.Empty, lstrDataPag)
                        lentCon.VALOR11 = ldblVlr
                        lentCon.OCORRENCIA11 = CInt(Microsoft.VisualBasic.Right(lstrCodEvento, 2))


                        ' After this branch the loop moves on. When fewer than twelve invoices
                        ' came back, the lower slots keep the blank values written before the
                        ' loop.
                        lentCon.MEDIA11 = ldblVlrEvento

                    End If
                Next

                ' There is a single insert for all twelve slots, reached only when at least one
                ' invoice was returned.
                lDelete(lentDel)
                ' lInsert catches its own errors, clears the temporary data and shows a message,
                ' and its False result is not checked here. The same holds for lDelete on the line
                ' above, so when the delete fails, the temporary data is cleared and the insert is
                ' still attempted.
                lInsert(lentCon)
            Else
                ' With no invoices, only the delete runs, and its Boolean result is ignored here
                ' as well.
                lDelete(lentDel)
            End If

        Catch ex As Exception
            ' The error is shown to the user and not rethrown, so the caller carries on after this
            ' method returns. Err.Description carries the caught exception's message.
            lDeleteTempAll(istrUsuarioGeradorFatura)
            'gerenciar erro
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: RefazConsumos" & "",
                        "Aviso de Erro",
                        MessageBoxButtons.OK,
                        MessageBoxIcon.Error)
        End Try
    End Sub


End Class

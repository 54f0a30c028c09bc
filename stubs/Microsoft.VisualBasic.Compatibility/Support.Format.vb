' Stand-in for Microsoft.VisualBasic.Compatibility.VB6.Support.Format (Windows-only library): Format with
' VB6's rules. Named formats ("Standard", "Short Date", ...); date formats read case-insensitively, where
' m/mm is the minute when it follows an hour (h/hh) and the month otherwise, n/nn the minute, "/" and ":"
' the culture's separators; numeric formats as .NET custom numeric formats; a string is read as a date or
' a number first, as VB6 did.
Imports System.Globalization
Imports System.Text

Namespace Microsoft.VisualBasic.Compatibility.VB6

    Partial Public Module Support

        Public Function Format(ByVal Expression As Object, Optional ByVal Style As String = "",
                               Optional ByVal DayOfWeek As FirstDayOfWeek = FirstDayOfWeek.Sunday,
                               Optional ByVal WeekOfYear As FirstWeekOfYear = FirstWeekOfYear.Jan1) As String
            If Expression Is Nothing OrElse TypeOf Expression Is DBNull Then Return ""
            If Style Is Nothing Then Style = ""
            Dim valor As Object = ValorDe(Expression, Style)

            If Style.Length = 0 Then Return If(TypeOf Expression Is Boolean, CStr(Expression), FormatoGeral(valor))
            Dim nomeado As String = Nothing
            If FormatoNomeado(valor, Style, nomeado) Then Return nomeado

            ' A string that reads as neither a date nor a number comes back unchanged here
            ' whatever the style, so the string placeholders @ and & are never filled and < and >
            ' never change case, unlike VB6's Format, which applies them.
            If TypeOf valor Is String Then Return CStr(valor)
            If EhFormatoData(Style) Then
                If TypeOf valor Is Date Then Return FormatarData(CDate(valor), Style, DayOfWeek, WeekOfYear)
                Return FormatarData(Date.FromOADate(CDbl(valor)), Style, DayOfWeek, WeekOfYear)
            End If
            If TypeOf valor Is Date Then valor = CDate(valor).ToOADate()
            Return DirectCast(valor, IFormattable).ToString(Style, CultureInfo.CurrentCulture)
        End Function

        ' The value that Format works on: a date, a number or (when it is neither) the string itself.
        Private Function ValorDe(ByVal expressao As Object, ByVal estilo As String) As Object
            If TypeOf expressao Is Date Then Return expressao
            If TypeOf expressao Is Boolean Then Return If(CBool(expressao), -1, 0)
            If TypeOf expressao Is Char Then expressao = CStr(expressao)
            Dim texto = TryCast(expressao, String)
            If texto Is Nothing Then
                If TypeOf expressao Is IFormattable Then Return expressao
                Return expressao.ToString()
            End If
            If EhEstiloDeData(estilo) AndAlso IsDate(texto) Then Return CDate(texto)
            If IsNumeric(texto) Then Return CDbl(texto)
            If IsDate(texto) Then Return CDate(texto)
            Return texto
        End Function

        Private Function FormatoGeral(ByVal valor As Object) As String
            If TypeOf valor Is Date Then
                Dim d = CDate(valor)
                If d.TimeOfDay = TimeSpan.Zero Then Return d.ToString("d", CultureInfo.CurrentCulture)
                If d.Date = New Date(1899, 12, 30) Then Return d.ToString("T", CultureInfo.CurrentCulture)
                Return d.ToString("d", CultureInfo.CurrentCulture) & " " & d.ToString("T", CultureInfo.CurrentCulture)
            End If
            Return CStr(valor)
        End Function

        Private Function FormatoNomeado(ByVal valor As Object, ByVal estilo As String, ByRef resultado As String) As Boolean
            Dim cultura = CultureInfo.CurrentCulture
            Dim numero As Func(Of Double) = Function() If(TypeOf valor Is Date, CDate(valor).ToOADate(), CDbl(valor))
            Dim data As Func(Of Date) = Function() If(TypeOf valor Is Date, CDate(valor), Date.FromOADate(CDbl(valor)))
            If TypeOf valor Is String Then
                If Not NomeadosDeData.Contains(estilo.ToLowerInvariant()) AndAlso Not NomeadosNumericos.Contains(estilo.ToLowerInvariant()) Then Return False
                resultado = CStr(valor)
                Return True
            End If
            Select Case estilo.ToLowerInvariant()
                Case "general number" : resultado = numero().ToString(cultura)
                Case "currency" : resultado = numero().ToString("C", cultura)
                Case "fixed" : resultado = numero().ToString("0.00", cultura)
                Case "standard" : resultado = numero().ToString("#,##0.00", cultura)
                Case "percent" : resultado = numero().ToString("0.00%", cultura)
                Case "scientific" : resultado = numero().ToString("0.00E+00", cultura)
                Case "yes/no" : resultado = If(numero() <> 0, "Yes", "No")
                Case "true/false" : resultado = If(numero() <> 0, "True", "False")
                Case "on/off" : resultado = If(numero() <> 0, "On", "Off")
                Case "general date" : resultado = FormatoGeral(data())
                Case "long date" : resultado = data().ToString("D", cultura)
                Case "medium date" : resultado = data().ToString("dd-MMM-yy", cultura)
                Case "short date" : resultado = data().ToString("d", cultura)
                Case "long time" : resultado = data().ToString("T", cultura)
                Case "medium time" : resultado = data().ToString("hh:mm tt", cultura)
                Case "short time" : resultado = data().ToString("HH:mm", cultura)
                Case Else : Return False
            End Select
            Return True
        End Function

        ' Whether a string is read as a date first: for the named date formats and the date styles.
        Private Function EhEstiloDeData(ByVal estilo As String) As Boolean
            If NomeadosDeData.Contains(estilo.ToLowerInvariant()) Then Return True
            If NomeadosNumericos.Contains(estilo.ToLowerInvariant()) Then Return False
            Return EhFormatoData(estilo)
        End Function

        Private ReadOnly NomeadosDeData As String() = {"general date", "long date", "medium date", "short date", "long time", "medium time", "short time"}
        Private ReadOnly NomeadosNumericos As String() = {"general number", "currency", "fixed", "standard", "percent", "scientific", "yes/no", "true/false", "on/off"}

        ' A style is a date style when, outside quotes and escapes, it has a date/time letter and no
        ' digit placeholder.
        Private Function EhFormatoData(ByVal estilo As String) As Boolean
            Dim temLetra = False
            Dim i = 0
            While i < estilo.Length
                Dim c = Char.ToLowerInvariant(estilo(i))
                If c = "\"c Then
                    i += 1
                ElseIf c = """"c Then
                    i = estilo.IndexOf(""""c, i + 1)
                    If i < 0 Then Exit While
                ElseIf c = "0"c OrElse c = "#"c Then
                    Return False
                ElseIf "dmyhnswq".IndexOf(c) >= 0 Then
                    temLetra = True
                End If
                i += 1
            End While
            Return temLetra
        End Function

        Private Function FormatarData(ByVal d As Date, ByVal estilo As String, ByVal primeiroDia As FirstDayOfWeek, ByVal primeiraSemana As FirstWeekOfYear) As String
            Dim dtf = CultureInfo.CurrentCulture.DateTimeFormat
            Dim sb As New StringBuilder()
            Dim doze = estilo.IndexOf("am/pm", StringComparison.OrdinalIgnoreCase) >= 0 OrElse
                       estilo.IndexOf("a/p", StringComparison.OrdinalIgnoreCase) >= 0 OrElse
                       estilo.IndexOf("ampm", StringComparison.OrdinalIgnoreCase) >= 0
            Dim aposHora = False
            Dim i = 0
            While i < estilo.Length
                Dim ch = estilo(i)
                Dim c = Char.ToLowerInvariant(ch)
                Dim n = 1
                While i + n < estilo.Length AndAlso Char.ToLowerInvariant(estilo(i + n)) = c
                    n += 1
                End While
                Select Case c
                    Case "\"c
                        If i + 1 < estilo.Length Then sb.Append(estilo(i + 1))
                        i += 2
                        Continue While
                    Case """"c
                        Dim fim = estilo.IndexOf(""""c, i + 1)
                        If fim < 0 Then fim = estilo.Length
                        sb.Append(estilo, i + 1, fim - i - 1)
                        i = fim + 1
                        Continue While
                    Case "a"c
                        If String.Compare(estilo, i, "am/pm", 0, 5, StringComparison.OrdinalIgnoreCase) = 0 Then
                            Dim t = If(d.Hour < 12, "AM", "PM")
                            sb.Append(If(Char.IsLower(ch), t.ToLowerInvariant(), t))
                            i += 5
                        ElseIf String.Compare(estilo, i, "a/p", 0, 3, StringComparison.OrdinalIgnoreCase) = 0 Then
                            Dim t = If(d.Hour < 12, "A", "P")
                            sb.Append(If(Char.IsLower(ch), t.ToLowerInvariant(), t))
                            i += 3
                        ElseIf String.Compare(estilo, i, "ampm", 0, 4, StringComparison.OrdinalIgnoreCase) = 0 Then
                            sb.Append(If(d.Hour < 12, dtf.AMDesignator, dtf.PMDesignator))
                            i += 4
                        Else
                            sb.Append(ch)
                            i += 1
                        End If
                        Continue While
                    Case "d"c
                        Select Case n
                            Case 1 : sb.Append(d.Day)
                            Case 2 : sb.Append(d.Day.ToString("00"))
                            Case 3 : sb.Append(dtf.GetAbbreviatedDayName(d.DayOfWeek))
                            Case 4 : sb.Append(dtf.GetDayName(d.DayOfWeek))
                            Case 5 : sb.Append(d.ToString(dtf.ShortDatePattern, dtf))
                            Case Else : sb.Append(d.ToString(dtf.LongDatePattern, dtf))
                        End Select
                        aposHora = False
                    Case "m"c
                        If aposHora AndAlso n <= 2 Then
                            sb.Append(If(n = 1, d.Minute.ToString(), d.Minute.ToString("00")))
                        Else
                            Select Case n
                                Case 1 : sb.Append(d.Month)
                                Case 2 : sb.Append(d.Month.ToString("00"))
                                Case 3 : sb.Append(dtf.GetAbbreviatedMonthName(d.Month))
                                Case Else : sb.Append(dtf.GetMonthName(d.Month))
                            End Select
                        End If
                        aposHora = False
                    Case "y"c
                        Select Case n
                            Case 1 : sb.Append(d.DayOfYear)
                            Case 2 : sb.Append((d.Year Mod 100).ToString("00"))
                            Case Else : sb.Append(d.Year.ToString("0000"))
                        End Select
                        aposHora = False
                    Case "h"c
                        Dim h = d.Hour
                        If doze Then h = If(h Mod 12 = 0, 12, h Mod 12)
                        sb.Append(If(n = 1, h.ToString(), h.ToString("00")))
                        aposHora = True
                    Case "n"c
                        sb.Append(If(n = 1, d.Minute.ToString(), d.Minute.ToString("00")))
                        aposHora = False
                    Case "s"c
                        sb.Append(If(n = 1, d.Second.ToString(), d.Second.ToString("00")))
                        aposHora = False
                    Case "w"c
                        If n = 1 Then
                            sb.Append(Weekday(d, primeiroDia))
                        Else
                            sb.Append(DatePart(DateInterval.WeekOfYear, d, primeiroDia, primeiraSemana))
                        End If
                        aposHora = False
                    Case "q"c
                        sb.Append((d.Month - 1) \ 3 + 1)
                        aposHora = False
                    Case "c"c
                        sb.Append(FormatoGeral(d))
                        aposHora = False
                    Case "t"c
                        If n >= 5 Then
                            sb.Append(d.ToString(dtf.LongTimePattern, dtf))
                            aposHora = False
                        Else
                            sb.Append(estilo, i, n)
                        End If
                    Case "/"c
                        For k = 1 To n
                            sb.Append(dtf.DateSeparator)
                        Next
                    Case ":"c
                        For k = 1 To n
                            sb.Append(dtf.TimeSeparator)
                        Next
                    Case Else
                        sb.Append(estilo, i, n)
                End Select
                i += n
            End While
            Return sb.ToString()
        End Function

    End Module

End Namespace

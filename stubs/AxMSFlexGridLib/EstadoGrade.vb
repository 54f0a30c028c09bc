' Stand-in for the OcxState that the MSFlexGrid wrapper keeps in the form's .resx (the ActiveX control's saved
' properties, a Windows-only binary): the grid's layout as plain text, "Rows=2; Cols=12; FixedRows=1; FixedCols=0".
' The .resx entry names this type; the resource reader turns the text into a State through its converter, and
' AxMSFlexGrid applies it when the designer sets OcxState. A name left out keeps the control's default.
Imports System.ComponentModel
Imports System.Globalization
Imports System.IO

Namespace AxMSFlexGridLib

    <TypeConverter(GetType(EstadoGrade.Conversor))>
    Public Class EstadoGrade
        Inherits AxHost.State

        Public Property Rows As Integer = 2
        Public Property Cols As Integer = 2
        Public Property FixedRows As Integer = 1
        Public Property FixedCols As Integer = 1

        Public Sub New()
            MyBase.New(New MemoryStream(New Byte(3) {}), 1, False, Nothing)
        End Sub

        Public Class Conversor
            Inherits TypeConverter

            Public Overrides Function CanConvertFrom(ByVal context As ITypeDescriptorContext, ByVal sourceType As Type) As Boolean
                Return sourceType Is GetType(String) OrElse MyBase.CanConvertFrom(context, sourceType)
            End Function

            Public Overrides Function ConvertFrom(ByVal context As ITypeDescriptorContext, ByVal culture As CultureInfo, ByVal value As Object) As Object
                Dim texto = TryCast(value, String)
                If texto Is Nothing Then Return MyBase.ConvertFrom(context, culture, value)
                Dim estado As New EstadoGrade()
                For Each par In texto.Split({";"c}, StringSplitOptions.RemoveEmptyEntries)
                    Dim partes = par.Split("="c)
                    GetType(EstadoGrade).GetProperty(partes(0).Trim()).SetValue(estado, Integer.Parse(partes(1), CultureInfo.InvariantCulture))
                Next
                Return estado
            End Function
        End Class

    End Class

End Namespace

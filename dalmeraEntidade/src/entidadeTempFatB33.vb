''' <summary>
''' A row of a work table that the group B check screens name in TABLE (reading, consumption and average of each unit).
''' The numbers come as text with a dot decimal, hence Object.
''' </summary>
Public Class entidadeTempFatB33
    Public Property TABLE As String
    Public Property ABAIXOM As Object
    Public Property ACIMAM As Object
    Public Property [CONST] As Object
    Public Property CONSUMO As Object
    Public Property ENDERECO As Object
    Public Property LEITANT As Object
    Public Property LEITATU As Object
    Public Property MEDIA As Object
    Public Property MEDIDOR As Object
    Public Property NOME As Object
    Public Property OCORRENC As Object
    Public Property ROTA As Object
    Public Property SITUACAO As Object
    Public Property ZLC As String
    Public Property KVARHANT As Object
    Public Property KVARHATU As Object
End Class

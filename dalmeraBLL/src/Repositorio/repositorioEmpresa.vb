Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The table `empresa` of the billing database in use: the company's data and logo.
    ''' </summary>
    Public Class repositorioEmpresa
        Inherits repositorioBase

        ''' <summary>The company rows, by code (callers read the logo, name and address of the one row).</summary>
        Public Function [Select](obj As entidadeEmpresa) As List(Of entidadeEmpresa)
            Return Selecionar(Of entidadeEmpresa)("empresa", Nothing, "ORDER BY `codigo`")
        End Function

        ''' <summary>The company rows (the boleto takes the company's CEP when there is exactly one).</summary>
        Public Function Select_1(obj As entidadeEmpresa) As List(Of entidadeEmpresa)
            Return Selecionar(Of entidadeEmpresa)("empresa", Nothing, "ORDER BY `codigo`")
        End Function

        ''' <summary>The companies: the billing databases whose names begin with NOME (the prefixo_bd_principal setting), one a row in NOME, by name.</summary>
        Public Function SelectOthersTables(obj As entidadeEmpresa) As List(Of entidadeEmpresa)
            Return Consultar(Of entidadeEmpresa)("SELECT `SCHEMA_NAME` AS `NOME` FROM `information_schema`.`SCHEMATA` WHERE `SCHEMA_NAME` LIKE CONCAT(@NOME, '%') ORDER BY `SCHEMA_NAME`",
                                                 New With {obj.NOME})
        End Function
    End Class
End Namespace

' Wraps a list of Unidadade_Multi_Familiar entries for XML output;
' ShouldSerializeunidademultifamiliar makes XmlSerializer omit the list when it is Nothing or
' empty.
Imports System
Imports System.Collections.Generic
Imports System.Xml.Serialization

<System.Serializable()>
Public Class DMR_Mensal_QuadroII
    Public Property unidademultifamiliar As List(Of Unidadade_Multi_Familiar)

    Public Function ShouldSerializeunidademultifamiliar() As Boolean
        Return unidademultifamiliar IsNot Nothing AndAlso unidademultifamiliar.Count > 0
    End Function

End Class

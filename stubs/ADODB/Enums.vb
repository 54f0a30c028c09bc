' Stand-in for ADODB (ActiveX Data Objects, a COM library not to be had here): the enums that 007_VeiculosUI,
' 010_DorvoLia and Modulos use, with ADO's values.

Public Enum ObjectStateEnum
    adStateClosed = 0
    adStateOpen = 1
End Enum

Public Enum CommandTypeEnum
    adCmdText = 1
End Enum

Public Enum ParameterDirectionEnum
    adParamInput = 1
End Enum

Public Enum DataTypeEnum
    adEmpty = 0
    adInteger = 3
    adDouble = 5
    adDate = 7
    adVarChar = 200
    adVarWChar = 202
End Enum

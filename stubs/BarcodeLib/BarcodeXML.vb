' Stand-in for BarcodeLib's BarcodeXML: the DataSet component that frmConvenios' designer places.
Public Class BarcodeXML
    Inherits DataSet
End Class

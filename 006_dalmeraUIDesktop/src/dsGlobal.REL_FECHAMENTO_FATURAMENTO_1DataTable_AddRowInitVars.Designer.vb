Partial Public Class dsGlobal
    Inherits Global.System.Data.DataSet
    
    Partial Public Class REL_FECHAMENTO_FATURAMENTO_1DataTable
        Inherits Global.System.Data.TypedTableBase(Of REL_FECHAMENTO_FATURAMENTO_1Row)
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overloads Function AddREL_FECHAMENTO_FATURAMENTO_1Row( _
                    ByVal GRUPO101 As String,  _
                    ByVal GRUPO102 As String,  _
                    ByVal GRUPO103 As String,  _
                    ByVal GRUPO104 As String,  _
                    ByVal GRUPO105 As String,  _
                    ByVal GRUPO106 As String,  _
                    ByVal GRUPO107 As String,  _
                    ByVal GRUPO108 As String,  _
                    ByVal GRUPO109 As String,  _
                    ByVal GRUPO110 As String,  _
                    ByVal GRUPO111 As String,  _
                    ByVal GRUPO112 As String,  _
                    ByVal GRUPO113 As String,  _
                    ByVal GRUPO114 As String,  _
                    ByVal GRUPO115 As String,  _
                    ByVal GRUPO116 As String,  _
                    ByVal GRUPO117 As String,  _
                    ByVal GRUPO118 As String,  _
                    ByVal GRUPO119 As String,  _
                    ByVal GRUPO120 As String,  _
                    ByVal GRUPO121 As String,  _
                    ByVal GRUPO122 As String,  _
                    ByVal GRUPO123 As String,  _
                    ByVal GRUPO124 As String,  _
                    ByVal GRUPO125 As String,  _
                    ByVal GRUPO126 As String,  _
                    ByVal GRUPO127 As String,  _
                    ByVal GRUPO128 As String,  _
                    ByVal GRUPO129 As String,  _
                    ByVal GRUPO130 As String,  _
                    ByVal GRUPO131 As String,  _
                    ByVal GRUPO132 As String,  _
                    ByVal GRUPO133 As String,  _
                    ByVal GRUPO134 As String,  _
                    ByVal GRUPO135 As String,  _
                    ByVal GRUPO136 As String,  _
                    ByVal GRUPO137 As String,  _
                    ByVal GRUPO138 As String,  _
                    ByVal GRUPO139 As String,  _
                    ByVal GRUPO140 As String,  _
                    ByVal GRUPO141 As String,  _
                    ByVal GRUPO142 As String,  _
                    ByVal GRUPO143 As String,  _
                    ByVal GRUPO144 As String,  _
                    ByVal GRUPO145 As String,  _
                    ByVal GRUPO146 As String,  _
                    ByVal GRUPO147 As String,  _
                    ByVal GRUPO148 As String,  _
                    ByVal GRUPO149 As String,  _
                    ByVal GRUPO150 As String,  _
                    ByVal GRUPO151 As String,  _
                    ByVal GRUPO152 As String,  _
                    ByVal GRUPO153 As String,  _
                    ByVal GRUPO154 As String,  _
                    ByVal GRUPO155 As String,  _
                    ByVal GRUPO156 As String,  _
                    ByVal GRUPO157 As String,  _
                    ByVal GRUPO158 As String,  _
                    ByVal GRUPO159 As String,  _
                    ByVal GRUPO160 As String,  _
                    ByVal GRUPO201 As String,  _
                    ByVal GRUPO202 As String,  _
                    ByVal GRUPO203 As String,  _
                    ByVal GRUPO204 As String,  _
                    ByVal GRUPO205 As String,  _
                    ByVal GRUPO206 As String,  _
                    ByVal GRUPO207 As String,  _
                    ByVal GRUPO208 As String,  _
                    ByVal GRUPO209 As String,  _
                    ByVal GRUPO210 As String,  _
                    ByVal GRUPO211 As String,  _
                    ByVal GRUPO212 As String,  _
                    ByVal GRUPO213 As String,  _
                    ByVal GRUPO214 As String,  _
                    ByVal GRUPO215 As String,  _
                    ByVal GRUPO216 As String,  _
                    ByVal GRUPO217 As String,  _
                    ByVal GRUPO218 As String,  _
                    ByVal GRUPO219 As String,  _
                    ByVal GRUPO220 As String,  _
                    ByVal GRUPO221 As String,  _
                    ByVal GRUPO222 As String,  _
                    ByVal GRUPO223 As String,  _
                    ByVal GRUPO224 As String,  _
                    ByVal GRUPO225 As String,  _
                    ByVal GRUPO226 As String,  _
                    ByVal GRUPO227 As String,  _
                    ByVal GRUPO228 As String,  _
                    ByVal GRUPO229 As String,  _
                    ByVal GRUPO230 As String,  _
                    ByVal GRUPO231 As String,  _
                    ByVal GRUPO232 As String,  _
                    ByVal GRUPO233 As String,  _
                    ByVal GRUPO234 As String,  _
                    ByVal GRUPO235 As String,  _
                    ByVal GRUPO236 As String,  _
                    ByVal GRUPO237 As String,  _
                    ByVal GRUPO238 As String,  _
                    ByVal GRUPO239 As String,  _
                    ByVal GRUPO240 As String,  _
                    ByVal GRUPO241 As String,  _
                    ByVal GRUPO242 As String,  _
                    ByVal GRUPO243 As String,  _
                    ByVal GRUPO244 As String,  _
                    ByVal GRUPO245 As String,  _
                    ByVal GRUPO246 As String,  _
                    ByVal GRUPO247 As String,  _
                    ByVal GRUPO248 As String,  _
                    ByVal GRUPO249 As String,  _
                    ByVal GRUPO250 As String,  _
                    ByVal GRUPO251 As String,  _
                    ByVal GRUPO252 As String,  _
                    ByVal GRUPO253 As String,  _
                    ByVal GRUPO254 As String,  _
                    ByVal GRUPO255 As String,  _
                    ByVal GRUPO256 As String,  _
                    ByVal GRUPO257 As String,  _
                    ByVal GRUPO258 As String,  _
                    ByVal GRUPO301 As String,  _
                    ByVal GRUPO302 As String,  _
                    ByVal GRUPO303 As String,  _
                    ByVal GRUPO304 As String,  _
                    ByVal GRUPO305 As String,  _
                    ByVal GRUPO306 As String,  _
                    ByVal GRUPO307 As String,  _
                    ByVal GRUPO308 As String,  _
                    ByVal GRUPO309 As String,  _
                    ByVal GRUPO310 As String,  _
                    ByVal GRUPO311 As String,  _
                    ByVal GRUPO312 As String,  _
                    ByVal GRUPO313 As String,  _
                    ByVal GRUPO314 As String,  _
                    ByVal GRUPO315 As String,  _
                    ByVal GRUPO316 As String,  _
                    ByVal GRUPO317 As String,  _
                    ByVal GRUPO318 As String,  _
                    ByVal GRUPO319 As String,  _
                    ByVal GRUPO320 As String,  _
                    ByVal GRUPO321 As String,  _
                    ByVal GRUPO322 As String,  _
                    ByVal GRUPO323 As String,  _
                    ByVal GRUPO324 As String,  _
                    ByVal GRUPO325 As String,  _
                    ByVal GRUPO326 As String,  _
                    ByVal GRUPO327 As String,  _
                    ByVal GRUPO328 As String,  _
                    ByVal GRUPO329 As String,  _
                    ByVal GRUPO330 As String,  _
                    ByVal GRUPO331 As String,  _
                    ByVal GRUPO332 As String,  _
                    ByVal GRUPO333 As String,  _
                    ByVal GRUPO334 As String,  _
                    ByVal GRUPO335 As String,  _
                    ByVal GRUPO336 As String,  _
                    ByVal GRUPO337 As String,  _
                    ByVal GRUPO338 As String,  _
                    ByVal GRUPO339 As String,  _
                    ByVal GRUPO400 As String,  _
                    ByVal GRUPO401_b As String,  _
                    ByVal GRUPO402_b As String,  _
                    ByVal GRUPO401 As String,  _
                    ByVal GRUPO402 As String,  _
                    ByVal GRUPO403 As String,  _
                    ByVal GRUPO404 As String,  _
                    ByVal GRUPO405 As String,  _
                    ByVal GRUPO406 As String,  _
                    ByVal GRUPO407 As String,  _
                    ByVal GRUPO408 As String,  _
                    ByVal GRUPO409 As String,  _
                    ByVal GRUPO410 As String,  _
                    ByVal GRUPO411 As String,  _
                    ByVal GRUPO412 As String,  _
                    ByVal GRUPO413 As String,  _
                    ByVal GRUPO414 As String,  _
                    ByVal GRUPO415 As String,  _
                    ByVal GRUPO416 As String,  _
                    ByVal GRUPO417 As String,  _
                    ByVal GRUPO418 As String,  _
                    ByVal GRUPO419 As String,  _
                    ByVal GRUPO420 As String,  _
                    ByVal GRUPO421 As String,  _
                    ByVal GRUPO422 As String,  _
                    ByVal GRUPO423 As String,  _
                    ByVal GRUPO424 As String,  _
                    ByVal GRUPO425 As String,  _
                    ByVal GRUPO426 As String,  _
                    ByVal GRUPO427 As String,  _
                    ByVal GRUPO428 As String,  _
                    ByVal GRUPO429 As String,  _
                    ByVal GRUPO430 As String,  _
                    ByVal GRUPO431 As String,  _
                    ByVal GRUPO432 As String,  _
                    ByVal GRUPO433 As String,  _
                    ByVal GRUPO434 As String,  _
                    ByVal GRUPO435 As String,  _
                    ByVal GRUPO436 As String,  _
                    ByVal GRUPO437 As String,  _
                    ByVal GRUPO438 As String,  _
                    ByVal CABECALHO01 As String,  _
                    ByVal CABECALHO02 As String,  _
                    ByVal GRUPO As String,  _
                    ByVal TIPO As String,  _
                    ByVal NOMEEMPRESA As String,  _
                    ByVal ENDERECOEMPRESA As String,  _
                    ByVal FONESITEEMPRESA As String,  _
                    ByVal IMAGE() As Byte) As REL_FECHAMENTO_FATURAMENTO_1Row 
            Dim rowREL_FECHAMENTO_FATURAMENTO_1Row As REL_FECHAMENTO_FATURAMENTO_1Row = CType(Me.NewRow,REL_FECHAMENTO_FATURAMENTO_1Row)
            Dim columnValuesArray() As Object = New Object() {GRUPO101, GRUPO102, GRUPO103, GRUPO104, GRUPO105, GRUPO106, GRUPO107, GRUPO108, GRUPO109, GRUPO110, GRUPO111, GRUPO112, GRUPO113, GRUPO114, GRUPO115, GRUPO116, GRUPO117, GRUPO118, GRUPO119, GRUPO120, GRUPO121, GRUPO122, GRUPO123, GRUPO124, GRUPO125, GRUPO126, GRUPO127, GRUPO128, GRUPO129, GRUPO130, GRUPO131, GRUPO132, GRUPO133, GRUPO134, GRUPO135, GRUPO136, GRUPO137, GRUPO138, GRUPO139, GRUPO140, GRUPO141, GRUPO142, GRUPO143, GRUPO144, GRUPO145, GRUPO146, GRUPO147, GRUPO148, GRUPO149, GRUPO150, GRUPO151, GRUPO152, GRUPO153, GRUPO154, GRUPO155, GRUPO156, GRUPO157, GRUPO158, GRUPO159, GRUPO160, GRUPO201, GRUPO202, GRUPO203, GRUPO204, GRUPO205, GRUPO206, GRUPO207, GRUPO208, GRUPO209, GRUPO210, GRUPO211, GRUPO212, GRUPO213, GRUPO214, GRUPO215, GRUPO216, GRUPO217, GRUPO218, GRUPO219, GRUPO220, GRUPO221, GRUPO222, GRUPO223, GRUPO224, GRUPO225, GRUPO226, GRUPO227, GRUPO228, GRUPO229, GRUPO230, GRUPO231, GRUPO232, GRUPO233, GRUPO234, GRUPO235, GRUPO236, GRUPO237, GRUPO238, GRUPO239, GRUPO240, GRUPO241, GRUPO242, GRUPO243, GRUPO244, GRUPO245, GRUPO246, GRUPO247, GRUPO248, GRUPO249, GRUPO250, GRUPO251, GRUPO252, GRUPO253, GRUPO254, GRUPO255, GRUPO256, GRUPO257, GRUPO258, GRUPO301, GRUPO302, GRUPO303, GRUPO304, GRUPO305, GRUPO306, GRUPO307, GRUPO308, GRUPO309, GRUPO310, GRUPO311, GRUPO312, GRUPO313, GRUPO314, GRUPO315, GRUPO316, GRUPO317, GRUPO318, GRUPO319, GRUPO320, GRUPO321, GRUPO322, GRUPO323, GRUPO324, GRUPO325, GRUPO326, GRUPO327, GRUPO328, GRUPO329, GRUPO330, GRUPO331, GRUPO332, GRUPO333, GRUPO334, GRUPO335, GRUPO336, GRUPO337, GRUPO338, GRUPO339, GRUPO400, GRUPO401_b, GRUPO402_b, GRUPO401, GRUPO402, GRUPO403, GRUPO404, GRUPO405, GRUPO406, GRUPO407, GRUPO408, GRUPO409, GRUPO410, GRUPO411, GRUPO412, GRUPO413, GRUPO414, GRUPO415, GRUPO416, GRUPO417, GRUPO418, GRUPO419, GRUPO420, GRUPO421, GRUPO422, GRUPO423, GRUPO424, GRUPO425, GRUPO426, GRUPO427, GRUPO428, GRUPO429, GRUPO430, GRUPO431, GRUPO432, GRUPO433, GRUPO434, GRUPO435, GRUPO436, GRUPO437, GRUPO438, CABECALHO01, CABECALHO02, GRUPO, TIPO, NOMEEMPRESA, ENDERECOEMPRESA, FONESITEEMPRESA, IMAGE}
            rowREL_FECHAMENTO_FATURAMENTO_1Row.ItemArray = columnValuesArray
            Me.Rows.Add(rowREL_FECHAMENTO_FATURAMENTO_1Row)
            Return rowREL_FECHAMENTO_FATURAMENTO_1Row
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As REL_FECHAMENTO_FATURAMENTO_1DataTable = CType(MyBase.Clone,REL_FECHAMENTO_FATURAMENTO_1DataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New REL_FECHAMENTO_FATURAMENTO_1DataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnGRUPO101 = MyBase.Columns("GRUPO101")
            Me.columnGRUPO102 = MyBase.Columns("GRUPO102")
            Me.columnGRUPO103 = MyBase.Columns("GRUPO103")
            Me.columnGRUPO104 = MyBase.Columns("GRUPO104")
            Me.columnGRUPO105 = MyBase.Columns("GRUPO105")
            Me.columnGRUPO106 = MyBase.Columns("GRUPO106")
            Me.columnGRUPO107 = MyBase.Columns("GRUPO107")
            Me.columnGRUPO108 = MyBase.Columns("GRUPO108")
            Me.columnGRUPO109 = MyBase.Columns("GRUPO109")
            Me.columnGRUPO110 = MyBase.Columns("GRUPO110")
            Me.columnGRUPO111 = MyBase.Columns("GRUPO111")
            Me.columnGRUPO112 = MyBase.Columns("GRUPO112")
            Me.columnGRUPO113 = MyBase.Columns("GRUPO113")
            Me.columnGRUPO114 = MyBase.Columns("GRUPO114")
            Me.columnGRUPO115 = MyBase.Columns("GRUPO115")
            Me.columnGRUPO116 = MyBase.Columns("GRUPO116")
            Me.columnGRUPO117 = MyBase.Columns("GRUPO117")
            Me.columnGRUPO118 = MyBase.Columns("GRUPO118")
            Me.columnGRUPO119 = MyBase.Columns("GRUPO119")
            Me.columnGRUPO120 = MyBase.Columns("GRUPO120")
            Me.columnGRUPO121 = MyBase.Columns("GRUPO121")
            Me.columnGRUPO122 = MyBase.Columns("GRUPO122")
            Me.columnGRUPO123 = MyBase.Columns("GRUPO123")
            Me.columnGRUPO124 = MyBase.Columns("GRUPO124")
            Me.columnGRUPO125 = MyBase.Columns("GRUPO125")
            Me.columnGRUPO126 = MyBase.Columns("GRUPO126")
            Me.columnGRUPO127 = MyBase.Columns("GRUPO127")
            Me.columnGRUPO128 = MyBase.Columns("GRUPO128")
            Me.columnGRUPO129 = MyBase.Columns("GRUPO129")
            Me.columnGRUPO130 = MyBase.Columns("GRUPO130")
            Me.columnGRUPO131 = MyBase.Columns("GRUPO131")
            Me.columnGRUPO132 = MyBase.Columns("GRUPO132")
            Me.columnGRUPO133 = MyBase.Columns("GRUPO133")
            Me.columnGRUPO134 = MyBase.Columns("GRUPO134")
            Me.columnGRUPO135 = MyBase.Columns("GRUPO135")
            Me.columnGRUPO136 = MyBase.Columns("GRUPO136")
            Me.columnGRUPO137 = MyBase.Columns("GRUPO137")
            Me.columnGRUPO138 = MyBase.Columns("GRUPO138")
            Me.columnGRUPO139 = MyBase.Columns("GRUPO139")
            Me.columnGRUPO140 = MyBase.Columns("GRUPO140")
            Me.columnGRUPO141 = MyBase.Columns("GRUPO141")
            Me.columnGRUPO142 = MyBase.Columns("GRUPO142")
            Me.columnGRUPO143 = MyBase.Columns("GRUPO143")
            Me.columnGRUPO144 = MyBase.Columns("GRUPO144")
            Me.columnGRUPO145 = MyBase.Columns("GRUPO145")
            Me.columnGRUPO146 = MyBase.Columns("GRUPO146")
            Me.columnGRUPO147 = MyBase.Columns("GRUPO147")
            Me.columnGRUPO148 = MyBase.Columns("GRUPO148")
            Me.columnGRUPO149 = MyBase.Columns("GRUPO149")
            Me.columnGRUPO150 = MyBase.Columns("GRUPO150")
            Me.columnGRUPO151 = MyBase.Columns("GRUPO151")
            Me.columnGRUPO152 = MyBase.Columns("GRUPO152")
            Me.columnGRUPO153 = MyBase.Columns("GRUPO153")
            Me.columnGRUPO154 = MyBase.Columns("GRUPO154")
            Me.columnGRUPO155 = MyBase.Columns("GRUPO155")
            Me.columnGRUPO156 = MyBase.Columns("GRUPO156")
            Me.columnGRUPO157 = MyBase.Columns("GRUPO157")
            Me.columnGRUPO158 = MyBase.Columns("GRUPO158")
            Me.columnGRUPO159 = MyBase.Columns("GRUPO159")
            Me.columnGRUPO160 = MyBase.Columns("GRUPO160")
            Me.columnGRUPO201 = MyBase.Columns("GRUPO201")
            Me.columnGRUPO202 = MyBase.Columns("GRUPO202")
            Me.columnGRUPO203 = MyBase.Columns("GRUPO203")
            Me.columnGRUPO204 = MyBase.Columns("GRUPO204")
            Me.columnGRUPO205 = MyBase.Columns("GRUPO205")
            Me.columnGRUPO206 = MyBase.Columns("GRUPO206")
            Me.columnGRUPO207 = MyBase.Columns("GRUPO207")
            Me.columnGRUPO208 = MyBase.Columns("GRUPO208")
            Me.columnGRUPO209 = MyBase.Columns("GRUPO209")
            Me.columnGRUPO210 = MyBase.Columns("GRUPO210")
            Me.columnGRUPO211 = MyBase.Columns("GRUPO211")
            Me.columnGRUPO212 = MyBase.Columns("GRUPO212")
            Me.columnGRUPO213 = MyBase.Columns("GRUPO213")
            Me.columnGRUPO214 = MyBase.Columns("GRUPO214")
            Me.columnGRUPO215 = MyBase.Columns("GRUPO215")
            Me.columnGRUPO216 = MyBase.Columns("GRUPO216")
            Me.columnGRUPO217 = MyBase.Columns("GRUPO217")
            Me.columnGRUPO218 = MyBase.Columns("GRUPO218")
            Me.columnGRUPO219 = MyBase.Columns("GRUPO219")
            Me.columnGRUPO220 = MyBase.Columns("GRUPO220")
            Me.columnGRUPO221 = MyBase.Columns("GRUPO221")
            Me.columnGRUPO222 = MyBase.Columns("GRUPO222")
            Me.columnGRUPO223 = MyBase.Columns("GRUPO223")
            Me.columnGRUPO224 = MyBase.Columns("GRUPO224")
            Me.columnGRUPO225 = MyBase.Columns("GRUPO225")
            Me.columnGRUPO226 = MyBase.Columns("GRUPO226")
            Me.columnGRUPO227 = MyBase.Columns("GRUPO227")
            Me.columnGRUPO228 = MyBase.Columns("GRUPO228")
            Me.columnGRUPO229 = MyBase.Columns("GRUPO229")
            Me.columnGRUPO230 = MyBase.Columns("GRUPO230")
            Me.columnGRUPO231 = MyBase.Columns("GRUPO231")
            Me.columnGRUPO232 = MyBase.Columns("GRUPO232")
            Me.columnGRUPO233 = MyBase.Columns("GRUPO233")
            Me.columnGRUPO234 = MyBase.Columns("GRUPO234")
            Me.columnGRUPO235 = MyBase.Columns("GRUPO235")
            Me.columnGRUPO236 = MyBase.Columns("GRUPO236")
            Me.columnGRUPO237 = MyBase.Columns("GRUPO237")
            Me.columnGRUPO238 = MyBase.Columns("GRUPO238")
            Me.columnGRUPO239 = MyBase.Columns("GRUPO239")
            Me.columnGRUPO240 = MyBase.Columns("GRUPO240")
            Me.columnGRUPO241 = MyBase.Columns("GRUPO241")
            Me.columnGRUPO242 = MyBase.Columns("GRUPO242")
            Me.columnGRUPO243 = MyBase.Columns("GRUPO243")
            Me.columnGRUPO244 = MyBase.Columns("GRUPO244")
            Me.columnGRUPO245 = MyBase.Columns("GRUPO245")
            Me.columnGRUPO246 = MyBase.Columns("GRUPO246")
            Me.columnGRUPO247 = MyBase.Columns("GRUPO247")
            Me.columnGRUPO248 = MyBase.Columns("GRUPO248")
            Me.columnGRUPO249 = MyBase.Columns("GRUPO249")
            Me.columnGRUPO250 = MyBase.Columns("GRUPO250")
            Me.columnGRUPO251 = MyBase.Columns("GRUPO251")
            Me.columnGRUPO252 = MyBase.Columns("GRUPO252")
            Me.columnGRUPO253 = MyBase.Columns("GRUPO253")
            Me.columnGRUPO254 = MyBase.Columns("GRUPO254")
            Me.columnGRUPO255 = MyBase.Columns("GRUPO255")
            Me.columnGRUPO256 = MyBase.Columns("GRUPO256")
            Me.columnGRUPO257 = MyBase.Columns("GRUPO257")
            Me.columnGRUPO258 = MyBase.Columns("GRUPO258")
            Me.columnGRUPO301 = MyBase.Columns("GRUPO301")
            Me.columnGRUPO302 = MyBase.Columns("GRUPO302")
            Me.columnGRUPO303 = MyBase.Columns("GRUPO303")
            Me.columnGRUPO304 = MyBase.Columns("GRUPO304")
            Me.columnGRUPO305 = MyBase.Columns("GRUPO305")
            Me.columnGRUPO306 = MyBase.Columns("GRUPO306")
            Me.columnGRUPO307 = MyBase.Columns("GRUPO307")
            Me.columnGRUPO308 = MyBase.Columns("GRUPO308")
            Me.columnGRUPO309 = MyBase.Columns("GRUPO309")
            Me.columnGRUPO310 = MyBase.Columns("GRUPO310")
            Me.columnGRUPO311 = MyBase.Columns("GRUPO311")
            Me.columnGRUPO312 = MyBase.Columns("GRUPO312")
            Me.columnGRUPO313 = MyBase.Columns("GRUPO313")
            Me.columnGRUPO314 = MyBase.Columns("GRUPO314")
            Me.columnGRUPO315 = MyBase.Columns("GRUPO315")
            Me.columnGRUPO316 = MyBase.Columns("GRUPO316")
            Me.columnGRUPO317 = MyBase.Columns("GRUPO317")
            Me.columnGRUPO318 = MyBase.Columns("GRUPO318")
            Me.columnGRUPO319 = MyBase.Columns("GRUPO319")
            Me.columnGRUPO320 = MyBase.Columns("GRUPO320")
            Me.columnGRUPO321 = MyBase.Columns("GRUPO321")
            Me.columnGRUPO322 = MyBase.Columns("GRUPO322")
            Me.columnGRUPO323 = MyBase.Columns("GRUPO323")
            Me.columnGRUPO324 = MyBase.Columns("GRUPO324")
            Me.columnGRUPO325 = MyBase.Columns("GRUPO325")
            Me.columnGRUPO326 = MyBase.Columns("GRUPO326")
            Me.columnGRUPO327 = MyBase.Columns("GRUPO327")
            Me.columnGRUPO328 = MyBase.Columns("GRUPO328")
            Me.columnGRUPO329 = MyBase.Columns("GRUPO329")
            Me.columnGRUPO330 = MyBase.Columns("GRUPO330")
            Me.columnGRUPO331 = MyBase.Columns("GRUPO331")
            Me.columnGRUPO332 = MyBase.Columns("GRUPO332")
            Me.columnGRUPO333 = MyBase.Columns("GRUPO333")
            Me.columnGRUPO334 = MyBase.Columns("GRUPO334")
            Me.columnGRUPO335 = MyBase.Columns("GRUPO335")
            Me.columnGRUPO336 = MyBase.Columns("GRUPO336")
            Me.columnGRUPO337 = MyBase.Columns("GRUPO337")
            Me.columnGRUPO338 = MyBase.Columns("GRUPO338")
            Me.columnGRUPO339 = MyBase.Columns("GRUPO339")
            Me.columnGRUPO400 = MyBase.Columns("GRUPO400")
            Me.columnGRUPO401_b = MyBase.Columns("GRUPO401_b")
            Me.columnGRUPO402_b = MyBase.Columns("GRUPO402_b")
            Me.columnGRUPO401 = MyBase.Columns("GRUPO401")
            Me.columnGRUPO402 = MyBase.Columns("GRUPO402")
            Me.columnGRUPO403 = MyBase.Columns("GRUPO403")
            Me.columnGRUPO404 = MyBase.Columns("GRUPO404")
            Me.columnGRUPO405 = MyBase.Columns("GRUPO405")
            Me.columnGRUPO406 = MyBase.Columns("GRUPO406")
            Me.columnGRUPO407 = MyBase.Columns("GRUPO407")
            Me.columnGRUPO408 = MyBase.Columns("GRUPO408")
            Me.columnGRUPO409 = MyBase.Columns("GRUPO409")
            Me.columnGRUPO410 = MyBase.Columns("GRUPO410")
            Me.columnGRUPO411 = MyBase.Columns("GRUPO411")
            Me.columnGRUPO412 = MyBase.Columns("GRUPO412")
            Me.columnGRUPO413 = MyBase.Columns("GRUPO413")
            Me.columnGRUPO414 = MyBase.Columns("GRUPO414")
            Me.columnGRUPO415 = MyBase.Columns("GRUPO415")
            Me.columnGRUPO416 = MyBase.Columns("GRUPO416")
            Me.columnGRUPO417 = MyBase.Columns("GRUPO417")
            Me.columnGRUPO418 = MyBase.Columns("GRUPO418")
            Me.columnGRUPO419 = MyBase.Columns("GRUPO419")
            Me.columnGRUPO420 = MyBase.Columns("GRUPO420")
            Me.columnGRUPO421 = MyBase.Columns("GRUPO421")
            Me.columnGRUPO422 = MyBase.Columns("GRUPO422")
            Me.columnGRUPO423 = MyBase.Columns("GRUPO423")
            Me.columnGRUPO424 = MyBase.Columns("GRUPO424")
            Me.columnGRUPO425 = MyBase.Columns("GRUPO425")
            Me.columnGRUPO426 = MyBase.Columns("GRUPO426")
            Me.columnGRUPO427 = MyBase.Columns("GRUPO427")
            Me.columnGRUPO428 = MyBase.Columns("GRUPO428")
            Me.columnGRUPO429 = MyBase.Columns("GRUPO429")
            Me.columnGRUPO430 = MyBase.Columns("GRUPO430")
            Me.columnGRUPO431 = MyBase.Columns("GRUPO431")
            Me.columnGRUPO432 = MyBase.Columns("GRUPO432")
            Me.columnGRUPO433 = MyBase.Columns("GRUPO433")
            Me.columnGRUPO434 = MyBase.Columns("GRUPO434")
            Me.columnGRUPO435 = MyBase.Columns("GRUPO435")
            Me.columnGRUPO436 = MyBase.Columns("GRUPO436")
            Me.columnGRUPO437 = MyBase.Columns("GRUPO437")
            Me.columnGRUPO438 = MyBase.Columns("GRUPO438")
            Me.columnCABECALHO01 = MyBase.Columns("CABECALHO01")
            Me.columnCABECALHO02 = MyBase.Columns("CABECALHO02")
            Me.columnGRUPO = MyBase.Columns("GRUPO")
            Me.columnTIPO = MyBase.Columns("TIPO")
            Me.columnNOMEEMPRESA = MyBase.Columns("NOMEEMPRESA")
            Me.columnENDERECOEMPRESA = MyBase.Columns("ENDERECOEMPRESA")
            Me.columnFONESITEEMPRESA = MyBase.Columns("FONESITEEMPRESA")
            Me.columnIMAGE = MyBase.Columns("IMAGE")
        End Sub

    End Class
    
End Class

' Declares the controls of the frmFatGrupoA form as public WithEvents fields; this part of the
' partial class holds only control references and runs no logic. Because each field is WithEvents,
' any method in another part of the class that names one of these fields in a Handles clause is
' bound to whatever control the field currently holds. That binding moves to the new control
' whenever the field is reassigned. Every field starts as Nothing, so code that reads these fields
' must run only after they have been assigned.
Imports dalmera.BLL
Imports dalmera.SuiteClient
Imports dalmera.BarcodeLib
Imports dalmera.ENTIDADE
Imports dalmera.Util

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Imports System.IO.File


Imports System.Data.SqlClient
Imports System.Threading.Thread

Imports Microsoft.Graph

Imports Newtonsoft.Json
Imports System.Net.Http
Imports GemBox.Spreadsheet
Imports Microsoft.VisualBasic.Compatibility
Imports System.Runtime.Remoting

Partial Public Class frmFatGrupoA
   Inherits System.Windows.Forms.Form
   ''' <summary>
   ''' Being Public, these fields can also be read or replaced from code outside the form, and any
   ''' replacement carries the Handles-bound event handlers over to the new control.
   ''' </summary>
   Public WithEvents _lblAux_28 As System.Windows.Forms.Label
   Public WithEvents _lblAux_34 As System.Windows.Forms.Label
   Public WithEvents _lblAux_27 As System.Windows.Forms.Label
   Public WithEvents _lblAux_35 As System.Windows.Forms.Label
   Public WithEvents _lblAux_36 As System.Windows.Forms.Label
   Public WithEvents _lblAux_37 As System.Windows.Forms.Label
   Public WithEvents _lblAux_33 As System.Windows.Forms.Label
   Public WithEvents _lblAux_30 As System.Windows.Forms.Label
   Public WithEvents _fmeAux_6 As System.Windows.Forms.GroupBox
   Public WithEvents _sstLeituras_TabPage3 As System.Windows.Forms.TabPage
   Public WithEvents sstLeituras As System.Windows.Forms.TabControl
   Public WithEvents _fmeAux_2 As System.Windows.Forms.GroupBox
   Public WithEvents cmdCalcular As System.Windows.Forms.Button
   Public WithEvents cmdGravarFatura As System.Windows.Forms.Button
   Public WithEvents cmdImprimir As System.Windows.Forms.Button
   Public WithEvents cmdFechar As System.Windows.Forms.Button
   Public WithEvents cmdGravaLeitura As System.Windows.Forms.Button
   Public WithEvents txt_Descricao_Classe_Consumo As System.Windows.Forms.TextBox
   Public WithEvents txtConta As System.Windows.Forms.TextBox
   Public WithEvents txtLivro As System.Windows.Forms.TextBox
   Public WithEvents txtZona As System.Windows.Forms.TextBox
   Public WithEvents txtMesAno As System.Windows.Forms.TextBox
   Public WithEvents txtTA As System.Windows.Forms.TextBox
   Public WithEvents _lblAux_0 As System.Windows.Forms.Label
   Public WithEvents _lblAux_1 As System.Windows.Forms.Label
   Public WithEvents _fmeAux_0 As System.Windows.Forms.GroupBox
   Public WithEvents txt_Msg_Periodo_Teste As System.Windows.Forms.TextBox
   Public WithEvents txtDemContr_Anterior_fp As System.Windows.Forms.TextBox
   Public WithEvents txtDemContr_Anterior_p As System.Windows.Forms.TextBox
   Public WithEvents txt_Periodo_Teste As System.Windows.Forms.TextBox
   ''' <summary>
   ''' AxMSFlexGrid wraps the COM MSFlexGrid control, so the form needs that ActiveX control
   ''' registered on the machine where it runs.
   ''' </summary>
   Public WithEvents mhgDados As AxMSFlexGridLib.AxMSFlexGrid
   ''' <summary>
   ''' RadioButtons exclude each other only within the same parent container. Whether optTarifa,
   ''' optNome and optZLC form one exclusive choice, separate from opbLigados, opbDesligados and
   ''' opbTodos, depends on which container each button is placed in.
   ''' </summary>
   Public WithEvents optTarifa As System.Windows.Forms.RadioButton
   Public WithEvents optNome As System.Windows.Forms.RadioButton
   Public WithEvents optZLC As System.Windows.Forms.RadioButton
   Public WithEvents txtBaseTributacao As System.Windows.Forms.TextBox
   Public WithEvents opbLigados As System.Windows.Forms.RadioButton
   Public WithEvents opbDesligados As System.Windows.Forms.RadioButton
   Public WithEvents opbTodos As System.Windows.Forms.RadioButton
   Public WithEvents _lblAux_50 As System.Windows.Forms.Label
   Public WithEvents _lblAux_49 As System.Windows.Forms.Label
   Public WithEvents _lblAux_48 As System.Windows.Forms.Label
   Public WithEvents _lblAux_22 As System.Windows.Forms.Label
   Public WithEvents _fmeAux_8 As System.Windows.Forms.GroupBox
   Public WithEvents lblStatus As System.Windows.Forms.Label
   ''' <summary>
   ''' GroupBoxArray and LabelArray are compatibility components that index controls like VB6
   ''' control arrays. One handler can serve several group boxes or labels and learn which one
   ''' raised the event through GetIndex.
   ''' </summary>
   Public WithEvents fmeAux As Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray
   Public WithEvents lblAux As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
   Public WithEvents _fmeAux_10 As System.Windows.Forms.GroupBox
   Public WithEvents _fmeAux_9 As System.Windows.Forms.GroupBox
   Public WithEvents cmdCCEEEnergiaComprada As System.Windows.Forms.Button
   Public WithEvents cmdCCEEBuscaDados As System.Windows.Forms.Button
   Public WithEvents txtNome As System.Windows.Forms.TextBox
End Class

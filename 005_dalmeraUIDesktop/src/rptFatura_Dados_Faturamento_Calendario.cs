#pragma warning disable 1591

namespace dalmera.UI.Desktop {
    
    
    /// <summary>
    ///Summary description for rptFatura_Dados_Faturamento_Calendario.
    ///</summary>
    public class rptFatura_Dados_Faturamento_Calendario : global::CrystalDecisions.CrystalReports.Engine.ReportClass {
        
        public rptFatura_Dados_Faturamento_Calendario() {
        }
        
        /// <summary>
        /// The setter ignores assigned values, so the resource name always stays fixed to this
        /// report's file.
        /// </summary>
        public override string ResourceName {
            get {
                return "rptFatura_Dados_Faturamento_Calendario.rpt";
            }
            set {
                // do nothing
            }
        }

        /// <summary>
        /// This always reports true, and any value assigned to it is discarded.
        /// </summary>
        public override bool NewGenerator {
            get {
                return true;
            }
            set {
                // do nothing
            }
        }

        /// <summary>
        /// The namespace is joined to the file name, and the result must match the embedded
        /// resource's manifest name. Renaming either one without the other stops the report from
        /// loading.
        /// </summary>
        public override string FullResourceName {
            get {
                return "dalmera.UI.Desktop.rptFatura_Dados_Faturamento_Calendario.rpt";
            }
            set {
                // do nothing
            }
        }

        [global::System.ComponentModel.Browsable(false)     , 
         global::System.ComponentModel.DesignerSerializationVisibility(global::System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public global::CrystalDecisions.CrystalReports.Engine.Section ReportHeaderSection1 {
            get {
                // Lookup is by position only. If sections are reordered in the .rpt, this and the
                // other getters return the wrong section.
                return base.ReportDefinition.Sections[0];
            }
        }
        
        [global::System.ComponentModel.Browsable(false)     , 
         global::System.ComponentModel.DesignerSerializationVisibility(global::System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public global::CrystalDecisions.CrystalReports.Engine.Section PageHeaderSection1 {
            get {
                return base.ReportDefinition.Sections[1];
            }
        }
        
        [global::System.ComponentModel.Browsable(false)     , 
         global::System.ComponentModel.DesignerSerializationVisibility(global::System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public global::CrystalDecisions.CrystalReports.Engine.Section DetailSection3 {
            get {
                return base.ReportDefinition.Sections[2];
            }
        }
        
        [global::System.ComponentModel.Browsable(false)     , 
         global::System.ComponentModel.DesignerSerializationVisibility(global::System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public global::CrystalDecisions.CrystalReports.Engine.Section ReportFooterSection1 {
            get {
                return base.ReportDefinition.Sections[3];
            }
        }
        
        [global::System.ComponentModel.Browsable(false)     , 
         global::System.ComponentModel.DesignerSerializationVisibility(global::System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public global::CrystalDecisions.CrystalReports.Engine.Section PageFooterSection1 {
            get {
                // The page footer sits at index 4, after the report footer at 3. The indexes
                // follow the stored section order, not the printed page order.
                return base.ReportDefinition.Sections[4];
            }
        }
    }
}

#pragma warning restore 1591

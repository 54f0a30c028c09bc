Partial Public Class frmVerifContaGBNovo
    Inherits System.Windows.Forms.Form
	
	
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart5()
        Me.txt_Fatura_Final_Data_Leitura_Atual.Location = New System.Drawing.Point(117, 74)
        Me.txt_Fatura_Final_Data_Leitura_Atual.MaxLength = 0
        Me.txt_Fatura_Final_Data_Leitura_Atual.Name = "txt_Fatura_Final_Data_Leitura_Atual"
        Me.txt_Fatura_Final_Data_Leitura_Atual.ReadOnly = True
        Me.txt_Fatura_Final_Data_Leitura_Atual.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_Fatura_Final_Data_Leitura_Atual.Size = New System.Drawing.Size(105, 21)
        Me.txt_Fatura_Final_Data_Leitura_Atual.TabIndex = 3
        Me.txt_Fatura_Final_Data_Leitura_Atual.TabStop = False
        Me.txt_Fatura_Final_Data_Leitura_Atual.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.lbl_Fatura_Final_Leitura_Anterior.AutoSize = True
        Me.lbl_Fatura_Final_Leitura_Anterior.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_Fatura_Final_Leitura_Anterior.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_Fatura_Final_Leitura_Anterior.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_Fatura_Final_Leitura_Anterior.Location = New System.Drawing.Point(3, 104)
        Me.lbl_Fatura_Final_Leitura_Anterior.Name = "lbl_Fatura_Final_Leitura_Anterior"
        Me.lbl_Fatura_Final_Leitura_Anterior.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_Fatura_Final_Leitura_Anterior.Size = New System.Drawing.Size(86, 13)
        Me.lbl_Fatura_Final_Leitura_Anterior.TabIndex = 1
        Me.lbl_Fatura_Final_Leitura_Anterior.Text = "Leitura Anterior:"
        Me.lbl_Fatura_Final_Leitura_Atual.AutoSize = True
        Me.lbl_Fatura_Final_Leitura_Atual.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_Fatura_Final_Leitura_Atual.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_Fatura_Final_Leitura_Atual.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_Fatura_Final_Leitura_Atual.Location = New System.Drawing.Point(114, 104)
        Me.lbl_Fatura_Final_Leitura_Atual.Name = "lbl_Fatura_Final_Leitura_Atual"
        Me.lbl_Fatura_Final_Leitura_Atual.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_Fatura_Final_Leitura_Atual.Size = New System.Drawing.Size(72, 13)
        Me.lbl_Fatura_Final_Leitura_Atual.TabIndex = 0
        Me.lbl_Fatura_Final_Leitura_Atual.Text = "Leitura Atual:"
        Me.txt_Fatura_Final_Data_Leitura_Anterior.BackColor = System.Drawing.SystemColors.Control
        Me.txt_Fatura_Final_Data_Leitura_Anterior.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_Fatura_Final_Data_Leitura_Anterior.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_Fatura_Final_Data_Leitura_Anterior.Location = New System.Drawing.Point(6, 74)
        Me.txt_Fatura_Final_Data_Leitura_Anterior.MaxLength = 0
        Me.txt_Fatura_Final_Data_Leitura_Anterior.Name = "txt_Fatura_Final_Data_Leitura_Anterior"
        Me.txt_Fatura_Final_Data_Leitura_Anterior.ReadOnly = True
        Me.txt_Fatura_Final_Data_Leitura_Anterior.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_Fatura_Final_Data_Leitura_Anterior.Size = New System.Drawing.Size(105, 21)
        Me.txt_Fatura_Final_Data_Leitura_Anterior.TabIndex = 4
        Me.txt_Fatura_Final_Data_Leitura_Anterior.TabStop = False
        Me.txt_Fatura_Final_Data_Leitura_Anterior.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txt_Fatura_Final_Data_Vencimento.BackColor = System.Drawing.SystemColors.Control
        Me.txt_Fatura_Final_Data_Vencimento.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_Fatura_Final_Data_Vencimento.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_Fatura_Final_Data_Vencimento.Location = New System.Drawing.Point(228, 74)
        Me.txt_Fatura_Final_Data_Vencimento.MaxLength = 0
        Me.txt_Fatura_Final_Data_Vencimento.Name = "txt_Fatura_Final_Data_Vencimento"
        Me.txt_Fatura_Final_Data_Vencimento.ReadOnly = True
        Me.txt_Fatura_Final_Data_Vencimento.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_Fatura_Final_Data_Vencimento.Size = New System.Drawing.Size(105, 21)
        Me.txt_Fatura_Final_Data_Vencimento.TabIndex = 5
        Me.txt_Fatura_Final_Data_Vencimento.TabStop = False
        Me.txt_Fatura_Final_Data_Vencimento.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.lbl_Fatura_Final_Data_Leitura_Atual.AutoSize = True
        Me.lbl_Fatura_Final_Data_Leitura_Atual.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_Fatura_Final_Data_Leitura_Atual.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_Fatura_Final_Data_Leitura_Atual.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_Fatura_Final_Data_Leitura_Atual.Location = New System.Drawing.Point(114, 58)
        Me.lbl_Fatura_Final_Data_Leitura_Atual.Name = "lbl_Fatura_Final_Data_Leitura_Atual"
        Me.lbl_Fatura_Final_Data_Leitura_Atual.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_Fatura_Final_Data_Leitura_Atual.Size = New System.Drawing.Size(82, 13)
        Me.lbl_Fatura_Final_Data_Leitura_Atual.TabIndex = 0
        Me.lbl_Fatura_Final_Data_Leitura_Atual.Text = "Data Leit. Atual"
        Me.lbl_Fatura_Final_Data_Leitua_Anterior.AutoSize = True
        Me.lbl_Fatura_Final_Data_Leitua_Anterior.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_Fatura_Final_Data_Leitua_Anterior.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_Fatura_Final_Data_Leitua_Anterior.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_Fatura_Final_Data_Leitua_Anterior.Location = New System.Drawing.Point(3, 58)
        Me.lbl_Fatura_Final_Data_Leitua_Anterior.Name = "lbl_Fatura_Final_Data_Leitua_Anterior"
        Me.lbl_Fatura_Final_Data_Leitua_Anterior.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_Fatura_Final_Data_Leitua_Anterior.Size = New System.Drawing.Size(96, 13)
        Me.lbl_Fatura_Final_Data_Leitua_Anterior.TabIndex = 1
        Me.lbl_Fatura_Final_Data_Leitua_Anterior.Text = "Data Leit. Anterior"
        Me.lbl_Fatura_Final_Data_Vencimento.AutoSize = True
        Me.lbl_Fatura_Final_Data_Vencimento.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_Fatura_Final_Data_Vencimento.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_Fatura_Final_Data_Vencimento.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_Fatura_Final_Data_Vencimento.Location = New System.Drawing.Point(225, 58)
        Me.lbl_Fatura_Final_Data_Vencimento.Name = "lbl_Fatura_Final_Data_Vencimento"
        Me.lbl_Fatura_Final_Data_Vencimento.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_Fatura_Final_Data_Vencimento.Size = New System.Drawing.Size(92, 13)
        Me.lbl_Fatura_Final_Data_Vencimento.TabIndex = 2
        Me.lbl_Fatura_Final_Data_Vencimento.Text = "Data Vencimento:"
        Me.tb_Refaturamento_Fatura_Final_Refaturamento.BackColor = System.Drawing.SystemColors.Control
        Me.tb_Refaturamento_Fatura_Final_Refaturamento.Controls.Add(Me.chk_Refaturamento_Pagas)
        Me.tb_Refaturamento_Fatura_Final_Refaturamento.Controls.Add(Me.mfg_Refaturamento_Dados_Itens)
        Me.tb_Refaturamento_Fatura_Final_Refaturamento.Controls.Add(Me.txt_Refaturamento_Estado_Nota_Fiscal)
        Me.tb_Refaturamento_Fatura_Final_Refaturamento.Controls.Add(Me.lbl_Refaturamento_Numero_Fatura)
        Me.tb_Refaturamento_Fatura_Final_Refaturamento.Controls.Add(Me.lbl_Refaturamento_Informacao_Fatura)
        Me.tb_Refaturamento_Fatura_Final_Refaturamento.Controls.Add(Me.gbx_Refaturamento_Datas_Nota_Fiscal)
        Me.tb_Refaturamento_Fatura_Final_Refaturamento.Controls.Add(Me.lbl_Refaturamento_Mes_Ano_Fatura)
        Me.tb_Refaturamento_Fatura_Final_Refaturamento.Controls.Add(Me.gbx_Refaturamento_Consumo_Leitura_Nota_Fiscal)
        Me.tb_Refaturamento_Fatura_Final_Refaturamento.Controls.Add(Me.txt_Refaturamento_Numero_Nota_Fiscal)
        Me.tb_Refaturamento_Fatura_Final_Refaturamento.Controls.Add(Me.txt_Refaturamento_Zona)
        Me.tb_Refaturamento_Fatura_Final_Refaturamento.Controls.Add(Me.txt_Refaturamento_Livro)
        Me.tb_Refaturamento_Fatura_Final_Refaturamento.Controls.Add(Me.btn_Refaturamento_Busca_Nota_Fiscal)
        Me.tb_Refaturamento_Fatura_Final_Refaturamento.Controls.Add(Me.txt_Refaturamento_Conta)
        Me.tb_Refaturamento_Fatura_Final_Refaturamento.Controls.Add(Me.txt_Refaturamento_Nome_Unidade_Consumidora)
        Me.tb_Refaturamento_Fatura_Final_Refaturamento.Controls.Add(Me.txt_Refaturamento_Mes_Ano_Nota_Fiscal)
        Me.tb_Refaturamento_Fatura_Final_Refaturamento.Location = New System.Drawing.Point(4, 22)
        Me.tb_Refaturamento_Fatura_Final_Refaturamento.Name = "tb_Refaturamento_Fatura_Final_Refaturamento"
        Me.tb_Refaturamento_Fatura_Final_Refaturamento.Padding = New System.Windows.Forms.Padding(3)
        Me.tb_Refaturamento_Fatura_Final_Refaturamento.Size = New System.Drawing.Size(360, 638)
        Me.tb_Refaturamento_Fatura_Final_Refaturamento.TabIndex = 1
        Me.tb_Refaturamento_Fatura_Final_Refaturamento.Text = "Refaturamento"
        Me.chk_Refaturamento_Pagas.AutoSize = True
        Me.chk_Refaturamento_Pagas.Location = New System.Drawing.Point(9, 381)
        Me.chk_Refaturamento_Pagas.Name = "chk_Refaturamento_Pagas"
        Me.chk_Refaturamento_Pagas.Size = New System.Drawing.Size(131, 17)
        Me.chk_Refaturamento_Pagas.TabIndex = 14
        Me.chk_Refaturamento_Pagas.Text = "Refaturamento Pagas"
        Me.chk_Refaturamento_Pagas.UseVisualStyleBackColor = True
        Me.chk_Refaturamento_Pagas.Visible = False
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(784, 761)
        Me.Controls.Add(Me.tb_Faturamento)
        Me.Controls.Add(Me.mfg_GradeItensTarifab)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.lblPerc)
        Me.Controls.Add(Me.ProgressBar)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(800, 800)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(800, 800)
        Me.Name = "frmVerifContaGBNovo"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Rotina de Verificação das Faturas a Processar"
        CType(Me.mfg_Refaturamento_Dados_Itens, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbx_Refaturamento_Datas_Nota_Fiscal.ResumeLayout(False)
        Me.gbx_Refaturamento_Datas_Nota_Fiscal.PerformLayout()
        Me.gbx_Refaturamento_Consumo_Leitura_Nota_Fiscal.ResumeLayout(False)
        Me.gbx_Refaturamento_Consumo_Leitura_Nota_Fiscal.PerformLayout()
        Me.gbx_Refaturamento_Fatura_Final_Consumo_Leitura.ResumeLayout(False)
        Me.gbx_Refaturamento_Fatura_Final_Consumo_Leitura.PerformLayout()
        Me.gbx_Datas_Refaturamento_Fatura_Final.ResumeLayout(False)
        Me.gbx_Datas_Refaturamento_Fatura_Final.PerformLayout()
        Me.gbx_Faturamento_Normal_Tipo.ResumeLayout(False)
        Me.gbx_Faturamento_Normal_Tipo.PerformLayout()
        Me.gbx_Faturamento_Normal_Total_Quantidade_Leituras.ResumeLayout(False)
        Me.gbx_Faturamento_Normal_Total_Quantidade_Leituras.PerformLayout()
        Me.gbx_Datas_Faturamento_Normal.ResumeLayout(False)
        Me.gbx_Datas_Faturamento_Normal.PerformLayout()
        CType(Me.mfg_GradeItensTarifab, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbx_Faturamento_Normal_Lista_Avisos.ResumeLayout(False)
        Me.gbx_Faturamento_Normal_Lista_Avisos.PerformLayout()
        Me.tb_Faturamento_Normal_Faturar.ResumeLayout(False)
        Me.tb_Faturamento_Normal_Faturar_tp_Por_Rota.ResumeLayout(False)
        Me.tb_Faturamento_Normal_Faturar_tp_Por_Rota.PerformLayout()
        Me.tb_Faturamento_Normal_Faturar_tp_Por_Selecao_Rota.ResumeLayout(False)
        Me.tb_Faturamento_Normal_Faturar_tp_Individual.ResumeLayout(False)
        Me.tb_Faturamento_Normal_Faturar_tp_Individual.PerformLayout()
        Me.tb_Faturamento.ResumeLayout(False)
        Me.tb_Faturamento_tp_Normal.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.gbx_Faturamento_Normal_Calcular_Somente.ResumeLayout(False)
        Me.gbx_Faturamento_Normal_Calcular_Somente.PerformLayout()
        Me.tb_Faturamento_tp_Refaturamento_Fatura_Final.ResumeLayout(False)
        Me.tb_Refaturamento_Fatura_Final.ResumeLayout(False)
        Me.tb_Refaturamento_Fatura_Final_Fatura_Final.ResumeLayout(False)
        Me.tb_Refaturamento_Fatura_Final_Fatura_Final.PerformLayout()
        Me.gbx_Fatura_Final_Nota_Fiscal.ResumeLayout(False)
        Me.gbx_Fatura_Final_Nota_Fiscal.PerformLayout()
        Me.tb_Refaturamento_Fatura_Final_Refaturamento.ResumeLayout(False)
        Me.tb_Refaturamento_Fatura_Final_Refaturamento.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class

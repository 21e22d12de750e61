Partial Public Class FRMDWQVDA_F
    Inherits SytaVan.FRM__CHIL

    Private Sub InitializeComponentPart5()
        '
        'cc_formula
        '
        Me.cc_formula.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.cc_formula.Name = "cc_formula"
        Me.cc_formula.NTSRepositoryComboBox = Nothing
        Me.cc_formula.NTSRepositoryItemCheck = Nothing
        Me.cc_formula.NTSRepositoryItemMemo = Nothing
        Me.cc_formula.NTSRepositoryItemText = Nothing
        Me.cc_formula.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
        Me.cc_formula.OptionsFilter.AllowFilter = False
        Me.cc_formula.Visible = True
        Me.cc_formula.VisibleIndex = 5
        '
        'cc_tipo
        '
        Me.cc_tipo.AppearanceCell.Options.UseBackColor = True
        Me.cc_tipo.AppearanceCell.Options.UseTextOptions = True
        Me.cc_tipo.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.cc_tipo.Caption = "Tipo campo"
        Me.cc_tipo.Enabled = True
        Me.cc_tipo.FieldName = "cc_tipo"
        Me.cc_tipo.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.cc_tipo.Name = "cc_tipo"
        Me.cc_tipo.NTSRepositoryComboBox = Nothing
        Me.cc_tipo.NTSRepositoryItemCheck = Nothing
        Me.cc_tipo.NTSRepositoryItemMemo = Nothing
        Me.cc_tipo.NTSRepositoryItemText = Nothing
        Me.cc_tipo.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
        Me.cc_tipo.OptionsFilter.AllowFilter = False
        Me.cc_tipo.Visible = True
        Me.cc_tipo.VisibleIndex = 6
        '
        'cc_ndec
        '
        Me.cc_ndec.AppearanceCell.Options.UseBackColor = True
        Me.cc_ndec.AppearanceCell.Options.UseTextOptions = True
        Me.cc_ndec.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.cc_ndec.Caption = "Decimali (Tipo campo=Numero)"
        Me.cc_ndec.Enabled = True
        Me.cc_ndec.FieldName = "cc_ndec"
        Me.cc_ndec.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.cc_ndec.Name = "cc_ndec"
        Me.cc_ndec.NTSRepositoryComboBox = Nothing
        Me.cc_ndec.NTSRepositoryItemCheck = Nothing
        Me.cc_ndec.NTSRepositoryItemMemo = Nothing
        Me.cc_ndec.NTSRepositoryItemText = Nothing
        Me.cc_ndec.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
        Me.cc_ndec.OptionsFilter.AllowFilter = False
        Me.cc_ndec.Visible = True
        Me.cc_ndec.VisibleIndex = 7
        '
        'NtsTabPage7
        '
        Me.NtsTabPage7.AllowDrop = True
        Me.NtsTabPage7.Controls.Add(Me.pnTabpag7)
        Me.NtsTabPage7.Enable = True
        Me.NtsTabPage7.Name = "NtsTabPage7"
        Me.NtsTabPage7.Size = New System.Drawing.Size(790, 394)
        Me.NtsTabPage7.Text = "&6 - Grafico"
        '
        'pnTabpag7
        '
        Me.pnTabpag7.AllowDrop = True
        Me.pnTabpag7.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.pnTabpag7.Appearance.Options.UseBackColor = True
        Me.pnTabpag7.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.pnTabpag7.Controls.Add(Me.ceChar)
        Me.pnTabpag7.Controls.Add(Me.lbChar)
        Me.pnTabpag7.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnTabpag7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnTabpag7.Location = New System.Drawing.Point(0, 0)
        Me.pnTabpag7.LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.UltraFlat
        Me.pnTabpag7.LookAndFeel.UseDefaultLookAndFeel = False
        Me.pnTabpag7.Name = "pnTabpag7"
        Me.pnTabpag7.NTSActiveTrasparency = True
        Me.pnTabpag7.Size = New System.Drawing.Size(790, 394)
        Me.pnTabpag7.TabIndex = 0
        Me.pnTabpag7.Text = "NtsPanel1"
        '
        'ceChar
        '
        Me.ceChar.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ceChar.Location = New System.Drawing.Point(0, 20)
        Me.ceChar.MinimumSize = New System.Drawing.Size(504, 294)
        Me.ceChar.Name = "ceChar"
        Me.ceChar.Size = New System.Drawing.Size(790, 374)
        Me.ceChar.strNomeCampo = ""
        Me.ceChar.TabIndex = 22
        '
        'lbChar
        '
        Me.lbChar.BackColor = System.Drawing.Color.Transparent
        Me.lbChar.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbChar.Dock = System.Windows.Forms.DockStyle.Top
        Me.lbChar.Location = New System.Drawing.Point(0, 0)
        Me.lbChar.Name = "lbChar"
        Me.lbChar.NTSDbField = ""
        Me.lbChar.Size = New System.Drawing.Size(790, 20)
        Me.lbChar.TabIndex = 20
        Me.lbChar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbChar.Tooltip = ""
        Me.lbChar.UseMnemonic = False
        '
        'pnDescr
        '
        Me.pnDescr.AllowDrop = True
        Me.pnDescr.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.pnDescr.Appearance.Options.UseBackColor = True
        Me.pnDescr.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.pnDescr.Controls.Add(Me.edStatistica)
        Me.pnDescr.Controls.Add(Me.lbStatistica)
        Me.pnDescr.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnDescr.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnDescr.Location = New System.Drawing.Point(0, 0)
        Me.pnDescr.Name = "pnDescr"
        Me.pnDescr.NTSActiveTrasparency = True
        Me.pnDescr.Size = New System.Drawing.Size(799, 25)
        Me.pnDescr.TabIndex = 7
        Me.pnDescr.Text = "NtsPanel1"
        '
        'edStatistica
        '
        Me.edStatistica.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.edStatistica.Cursor = System.Windows.Forms.Cursors.Default
        Me.edStatistica.Location = New System.Drawing.Point(81, 2)
        Me.edStatistica.Name = "edStatistica"
        Me.edStatistica.NTSDbField = ""
        Me.edStatistica.NTSForzaVisZoom = False
        Me.edStatistica.NTSOldValue = ""
        Me.edStatistica.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edStatistica.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edStatistica.Properties.AutoHeight = False
        Me.edStatistica.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edStatistica.Properties.MaxLength = 65536
        Me.edStatistica.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edStatistica.Size = New System.Drawing.Size(709, 20)
        Me.edStatistica.TabIndex = 0
        Me.edStatistica.TextStr = ""
        '
        'lbStatistica
        '
        Me.lbStatistica.AutoSize = True
        Me.lbStatistica.BackColor = System.Drawing.Color.Transparent
        Me.lbStatistica.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbStatistica.Location = New System.Drawing.Point(3, 5)
        Me.lbStatistica.Name = "lbStatistica"
        Me.lbStatistica.NTSDbField = ""
        Me.lbStatistica.Size = New System.Drawing.Size(72, 13)
        Me.lbStatistica.TabIndex = 1
        Me.lbStatistica.Text = "Descrizione"
        Me.lbStatistica.Tooltip = ""
        Me.lbStatistica.UseMnemonic = False
        '
        'tlbDisTotGen
        '
        Me.tlbDisTotGen.Caption = "Disattiva Totali Generali"
        Me.tlbDisTotGen.Id = 135
        Me.tlbDisTotGen.Name = "tlbDisTotGen"
        Me.tlbDisTotGen.NTSIsCheckBox = True
        Me.tlbDisTotGen.Visible = True
        '
        'FRMDWQVDA_F
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(799, 479)
        Me.Controls.Add(Me.pnQvda)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "FRMDWQVDA_F"
        Me.Text = "ANALISI DATI DATAWAREHOUSE"
        CType(Me.dttSmartArt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NtsBarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnQvda, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnQvda.ResumeLayout(False)
        CType(Me.pnPivt, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnPivt.ResumeLayout(False)
        CType(Me.tsQvda, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tsQvda.ResumeLayout(False)
        Me.NtsTabPage1.ResumeLayout(False)
        CType(Me.pnTabpag1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnTabpag1.ResumeLayout(False)
        CType(Me.pnDimensioni, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnDimensioni.ResumeLayout(False)
        CType(Me.pnPro, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnPro.ResumeLayout(False)
        CType(Me.fmProdotto, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fmProdotto.ResumeLayout(False)
        CType(Me.grPro, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grvPro, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnCliFor, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnCliFor.ResumeLayout(False)
        CType(Me.fmCliFor, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fmCliFor.ResumeLayout(False)
        CType(Me.grCliFor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grvCliFor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnDocu, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnDocu.ResumeLayout(False)
        CType(Me.fmDocumento, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fmDocumento.ResumeLayout(False)
        CType(Me.grDocu, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grvDocu, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnPer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnPer.ResumeLayout(False)
        CType(Me.fmPeriodo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fmPeriodo.ResumeLayout(False)
        CType(Me.grPer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grvPer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnDesStat, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnDesStat.ResumeLayout(False)
        CType(Me.pnDati, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnDati.ResumeLayout(False)
        CType(Me.fmDati, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fmDati.ResumeLayout(False)
        CType(Me.grDati, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grvDati, System.ComponentModel.ISupportInitialize).EndInit()
        Me.NtsTabPage2.ResumeLayout(False)
        CType(Me.pnTabpag2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnTabpag2.ResumeLayout(False)
        CType(Me.fmFiltri, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fmFiltri.ResumeLayout(False)
        CType(Me.grFiltri, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grvFiltri, System.ComponentModel.ISupportInitialize).EndInit()
        Me.NtsTabPage3.ResumeLayout(False)
        CType(Me.pnTabpag3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnTabpag3.ResumeLayout(False)
        CType(Me.fmGriglia, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fmGriglia.ResumeLayout(False)
        CType(Me.grGriglia, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grvGriglia, System.ComponentModel.ISupportInitialize).EndInit()
        Me.NtsTabPage4.ResumeLayout(False)
        CType(Me.pnTabpag4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnTabpag4.ResumeLayout(False)
        Me.NtsTabPage5.ResumeLayout(False)
        CType(Me.pnTabpag5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnTabpag5.ResumeLayout(False)
        CType(Me.fmCalc, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fmCalc.ResumeLayout(False)
        CType(Me.grCalc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grvCalc, System.ComponentModel.ISupportInitialize).EndInit()
        Me.NtsTabPage7.ResumeLayout(False)
        CType(Me.pnTabpag7, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnTabpag7.ResumeLayout(False)
        CType(Me.pnDescr, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnDescr.ResumeLayout(False)
        Me.pnDescr.PerformLayout()
        CType(Me.edStatistica.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class

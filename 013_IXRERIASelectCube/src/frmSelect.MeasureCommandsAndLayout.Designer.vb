Partial Class frmSelect
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeMeasureCommandsAndLayout()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSelect))
        '
        'SqlInsertCommand25
        '
        Me.SqlInsertCommand25.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@SetName", System.Data.SqlDbType.NVarChar, 0, "SetName"), New System.Data.SqlClient.SqlParameter("@Name", System.Data.SqlDbType.NVarChar, 0, "Name"), New System.Data.SqlClient.SqlParameter("@Description", System.Data.SqlDbType.NVarChar, 0, "Description"), New System.Data.SqlClient.SqlParameter("@MoneyGroup", System.Data.SqlDbType.NVarChar, 0, "MoneyGroup"), New System.Data.SqlClient.SqlParameter("@TypeMeasure", System.Data.SqlDbType.TinyInt, 0, "TypeMeasure"), New System.Data.SqlClient.SqlParameter("@NumType", System.Data.SqlDbType.TinyInt, 0, "NumType"), New System.Data.SqlClient.SqlParameter("@MoneyConvertion", System.Data.SqlDbType.TinyInt, 0, "MoneyConvertion"), New System.Data.SqlClient.SqlParameter("@Id_Acredit", System.Data.SqlDbType.TinyInt, 0, "Id_Acredit"), New System.Data.SqlClient.SqlParameter("@ID_Cur", System.Data.SqlDbType.NVarChar, 0, "ID_Cur"), New System.Data.SqlClient.SqlParameter("@DateRate", System.Data.SqlDbType.DateTime, 0, "DateRate"), New System.Data.SqlClient.SqlParameter("@Rate", System.Data.SqlDbType.[Decimal], 0, System.Data.ParameterDirection.Input, False, CType(18, Byte), CType(0, Byte), "Rate", System.Data.DataRowVersion.Current, Nothing), New System.Data.SqlClient.SqlParameter("@AllMoneySet", System.Data.SqlDbType.TinyInt, 0, "AllMoneySet"), New System.Data.SqlClient.SqlParameter("@ID_Cur_Dest", System.Data.SqlDbType.Int, 0, "ID_Cur_Dest"), New System.Data.SqlClient.SqlParameter("@AllID_Cur", System.Data.SqlDbType.TinyInt, 0, "AllID_Cur"), New System.Data.SqlClient.SqlParameter("@Format", System.Data.SqlDbType.NVarChar, 0, "Format")})
        '
        'SqlSelectCommand15
        '
        Me.SqlSelectCommand15.CommandText = resources.GetString("SqlSelectCommand15.CommandText")
        Me.SqlSelectCommand15.Connection = Me.SqlConnection1
        '
        'SqlUpdateCommand15
        '
        Me.SqlUpdateCommand15.CommandText = resources.GetString("SqlUpdateCommand15.CommandText")
        Me.SqlUpdateCommand15.Connection = Me.SqlConnection1
        Me.SqlUpdateCommand15.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@SetName", System.Data.SqlDbType.NVarChar, 0, "SetName"), New System.Data.SqlClient.SqlParameter("@Name", System.Data.SqlDbType.NVarChar, 0, "Name"), New System.Data.SqlClient.SqlParameter("@Description", System.Data.SqlDbType.NVarChar, 0, "Description"), New System.Data.SqlClient.SqlParameter("@MoneyGroup", System.Data.SqlDbType.NVarChar, 0, "MoneyGroup"), New System.Data.SqlClient.SqlParameter("@TypeMeasure", System.Data.SqlDbType.TinyInt, 0, "TypeMeasure"), New System.Data.SqlClient.SqlParameter("@NumType", System.Data.SqlDbType.TinyInt, 0, "NumType"), New System.Data.SqlClient.SqlParameter("@MoneyConvertion", System.Data.SqlDbType.TinyInt, 0, "MoneyConvertion"), New System.Data.SqlClient.SqlParameter("@Id_Acredit", System.Data.SqlDbType.TinyInt, 0, "Id_Acredit"), New System.Data.SqlClient.SqlParameter("@ID_Cur", System.Data.SqlDbType.NVarChar, 0, "ID_Cur"), New System.Data.SqlClient.SqlParameter("@DateRate", System.Data.SqlDbType.DateTime, 0, "DateRate"), New System.Data.SqlClient.SqlParameter("@Rate", System.Data.SqlDbType.[Decimal], 0, System.Data.ParameterDirection.Input, False, CType(18, Byte), CType(0, Byte), "Rate", System.Data.DataRowVersion.Current, Nothing), New System.Data.SqlClient.SqlParameter("@AllMoneySet", System.Data.SqlDbType.TinyInt, 0, "AllMoneySet"), New System.Data.SqlClient.SqlParameter("@ID_Cur_Dest", System.Data.SqlDbType.Int, 0, "ID_Cur_Dest"), New System.Data.SqlClient.SqlParameter("@AllID_Cur", System.Data.SqlDbType.TinyInt, 0, "AllID_Cur"), New System.Data.SqlClient.SqlParameter("@Format", System.Data.SqlDbType.NVarChar, 0, "Format"), New System.Data.SqlClient.SqlParameter("@Original_SetName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SetName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_Name", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Name", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_Description", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "Description", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_Description", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Description", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_MoneyGroup", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "MoneyGroup", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_MoneyGroup", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "MoneyGroup", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_TypeMeasure", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "TypeMeasure", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_NumType", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "NumType", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_MoneyConvertion", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "MoneyConvertion", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_Id_Acredit", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Id_Acredit", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_ID_Cur", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_Cur", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_DateRate", System.Data.SqlDbType.DateTime, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "DateRate", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_Rate", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "Rate", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_Rate", System.Data.SqlDbType.[Decimal], 0, System.Data.ParameterDirection.Input, False, CType(18, Byte), CType(0, Byte), "Rate", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_AllMoneySet", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "AllMoneySet", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_ID_Cur_Dest", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_Cur_Dest", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_AllID_Cur", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "AllID_Cur", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_Format", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "Format", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_Format", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Format", System.Data.DataRowVersion.Original, Nothing)})
        '
        'TeldenoDestination1
        '
        Me.TeldenoDestination1.BackColor = System.Drawing.Color.White
        Me.TeldenoDestination1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TeldenoDestination1.FormGradientColor1 = System.Drawing.Color.Silver
        Me.TeldenoDestination1.FormGradientColor2 = System.Drawing.Color.AliceBlue
        Me.TeldenoDestination1.FormGradientType = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.TeldenoDestination1.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.TeldenoDestination1.GradientFillForm = True
        Me.TeldenoDestination1.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.TeldenoDestination1.Location = New System.Drawing.Point(408, 0)
        Me.TeldenoDestination1.Name = "TeldenoDestination1"
        Me.TeldenoDestination1.Size = New System.Drawing.Size(481, 515)
        Me.TeldenoDestination1.TabIndex = 33
        '
        'TeldenoMeasures1
        '
        Me.TeldenoMeasures1.BackColor = System.Drawing.SystemColors.Control
        Me.TeldenoMeasures1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TeldenoMeasures1.FormGradientColor1 = System.Drawing.Color.Silver
        Me.TeldenoMeasures1.FormGradientColor2 = System.Drawing.Color.AliceBlue
        Me.TeldenoMeasures1.FormGradientType = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.TeldenoMeasures1.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.TeldenoMeasures1.GradientFillForm = True
        Me.TeldenoMeasures1.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.TeldenoMeasures1.Location = New System.Drawing.Point(408, 0)
        Me.TeldenoMeasures1.Name = "TeldenoMeasures1"
        Me.TeldenoMeasures1.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.TeldenoMeasures1.Size = New System.Drawing.Size(481, 515)
        Me.TeldenoMeasures1.TabIndex = 35
        '
        'TeldenoDimNames1
        '
        Me.TeldenoDimNames1.BackColor = System.Drawing.Color.White
        Me.TeldenoDimNames1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TeldenoDimNames1.FormGradientColor1 = System.Drawing.Color.Silver
        Me.TeldenoDimNames1.FormGradientColor2 = System.Drawing.Color.AliceBlue
        Me.TeldenoDimNames1.FormGradientType = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.TeldenoDimNames1.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.TeldenoDimNames1.GradientFillForm = True
        Me.TeldenoDimNames1.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.TeldenoDimNames1.Location = New System.Drawing.Point(408, 0)
        Me.TeldenoDimNames1.Name = "TeldenoDimNames1"
        Me.TeldenoDimNames1.Size = New System.Drawing.Size(481, 515)
        Me.TeldenoDimNames1.TabIndex = 34
        '
        'TeldenoDate1
        '
        Me.TeldenoDate1.BackColor = System.Drawing.Color.White
        Me.TeldenoDate1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TeldenoDate1.FormGradientColor1 = System.Drawing.Color.Silver
        Me.TeldenoDate1.FormGradientColor2 = System.Drawing.Color.AliceBlue
        Me.TeldenoDate1.FormGradientType = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.TeldenoDate1.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.TeldenoDate1.GradientFillForm = True
        Me.TeldenoDate1.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.TeldenoDate1.Location = New System.Drawing.Point(408, 0)
        Me.TeldenoDate1.Name = "TeldenoDate1"
        Me.TeldenoDate1.Size = New System.Drawing.Size(481, 515)
        Me.TeldenoDate1.TabIndex = 32
        '
        'TeldenoBalance1
        '
        Me.TeldenoBalance1.BackColor = System.Drawing.Color.White
        Me.TeldenoBalance1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TeldenoBalance1.FormGradientColor1 = System.Drawing.Color.Silver
        Me.TeldenoBalance1.FormGradientColor2 = System.Drawing.Color.AliceBlue
        Me.TeldenoBalance1.FormGradientType = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.TeldenoBalance1.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.TeldenoBalance1.GradientFillForm = True
        Me.TeldenoBalance1.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.TeldenoBalance1.Location = New System.Drawing.Point(408, 0)
        Me.TeldenoBalance1.Name = "TeldenoBalance1"
        Me.TeldenoBalance1.Size = New System.Drawing.Size(481, 515)
        Me.TeldenoBalance1.TabIndex = 31
        '
        'TeldenoActivities1
        '
        Me.TeldenoActivities1.BackColor = System.Drawing.Color.White
        Me.TeldenoActivities1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TeldenoActivities1.FormGradientColor1 = System.Drawing.Color.Silver
        Me.TeldenoActivities1.FormGradientColor2 = System.Drawing.Color.AliceBlue
        Me.TeldenoActivities1.FormGradientType = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.TeldenoActivities1.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.TeldenoActivities1.GradientFillForm = True
        Me.TeldenoActivities1.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.TeldenoActivities1.Location = New System.Drawing.Point(408, 0)
        Me.TeldenoActivities1.Name = "TeldenoActivities1"
        Me.TeldenoActivities1.ShowActBy = CType(0, Byte)
        Me.TeldenoActivities1.Size = New System.Drawing.Size(481, 515)
        Me.TeldenoActivities1.TabIndex = 30
        '
        'TeldenoAccounts1
        '
        Me.TeldenoAccounts1.BackColor = System.Drawing.Color.White
        Me.TeldenoAccounts1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TeldenoAccounts1.FormGradientColor1 = System.Drawing.Color.Silver
        Me.TeldenoAccounts1.FormGradientColor2 = System.Drawing.Color.AliceBlue
        Me.TeldenoAccounts1.FormGradientType = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.TeldenoAccounts1.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.TeldenoAccounts1.GradientFillForm = True
        Me.TeldenoAccounts1.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.TeldenoAccounts1.Location = New System.Drawing.Point(408, 0)
        Me.TeldenoAccounts1.Name = "TeldenoAccounts1"
        Me.TeldenoAccounts1.Size = New System.Drawing.Size(481, 515)
        Me.TeldenoAccounts1.TabIndex = 29
        '
        'ctlview1
        '
        Me.ctlview1.BackColor = System.Drawing.Color.White
        Me.ctlview1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlview1.FormGradientColor1 = System.Drawing.Color.Silver
        Me.ctlview1.FormGradientColor2 = System.Drawing.Color.AliceBlue
        Me.ctlview1.FormGradientType = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.ctlview1.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.ctlview1.GradientFillForm = True
        Me.ctlview1.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.ctlview1.Location = New System.Drawing.Point(0, 0)
        Me.ctlview1.Name = "ctlview1"
        Me.ctlview1.Size = New System.Drawing.Size(889, 563)
        Me.ctlview1.TabIndex = 28
        '
        'frmSelect
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(889, 563)
        Me.Controls.Add(Me.TeldenoDestination1)
        Me.Controls.Add(Me.TeldenoMeasures1)
        Me.Controls.Add(Me.TeldenoDimNames1)
        Me.Controls.Add(Me.TeldenoDate1)
        Me.Controls.Add(Me.TeldenoBalance1)
        Me.Controls.Add(Me.TeldenoActivities1)
        Me.Controls.Add(Me.TeldenoAccounts1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.tskSave)
        Me.Controls.Add(Me.ctlview1)
        Me.HelpProv.SetHelpKeyword(Me, "Main12600.htm")
        Me.HelpProv.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MinimumSize = New System.Drawing.Size(754, 522)
        Me.Name = "frmSelect"
        Me.HelpProv.SetShowHelp(Me, True)
        Me.Tag = "Cube Settings"
        Me.Text = "Cube Settings"
        CType(Me.tskSave, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SmTrViewCube, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

End Class

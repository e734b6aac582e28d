Namespace RenreNo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SelectCustomer
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.DGVCustomer = New System.Windows.Forms.DataGridView()
        Me.SearchCustomerButt = New System.Windows.Forms.Button()
        Me.SearchCustomerTxt = New System.Windows.Forms.TextBox()
        Me.AddButt = New System.Windows.Forms.Button()
        Me.CustomerCodeCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CustomerIDCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FullNameCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PhoneCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MobileCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.AddressCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SelectCol = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.CompanyIDCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CourierCostCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RegistrationDateCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DescriptionCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DiscountPercentCOl = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MelliCodeCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ElseTelsCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FavoriteFoodCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CharacterTypeCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CulturalBrigadeCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.EconomicBrigadeCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NeighbourhoodIDCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SexCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MarriedCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.InfantCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ChildCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BirthDateCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MarriageDateCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.AgeCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PostalCodeCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.DGVCustomer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DGVCustomer
        '
        Me.DGVCustomer.AllowUserToAddRows = False
        Me.DGVCustomer.AllowUserToDeleteRows = False
        Me.DGVCustomer.AllowUserToOrderColumns = True
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.DGVCustomer.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle3
        Me.DGVCustomer.BackgroundColor = System.Drawing.Color.White
        Me.DGVCustomer.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DGVCustomer.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.DGVCustomer.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.ActiveCaption
        DataGridViewCellStyle1.Font = New System.Drawing.Font("B Yekan", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGVCustomer.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.DGVCustomer.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGVCustomer.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.CustomerCodeCol, Me.CustomerIDCol, Me.FullNameCol, Me.PhoneCol, Me.MobileCol, Me.AddressCol, Me.SelectCol, Me.CompanyIDCol, Me.CourierCostCol, Me.RegistrationDateCol, Me.DescriptionCol, Me.DiscountPercentCOl, Me.MelliCodeCol, Me.ElseTelsCol, Me.FavoriteFoodCol, Me.CharacterTypeCol, Me.CulturalBrigadeCol, Me.EconomicBrigadeCol, Me.NeighbourhoodIDCol, Me.SexCol, Me.MarriedCol, Me.InfantCol, Me.ChildCol, Me.BirthDateCol, Me.MarriageDateCol, Me.AgeCol, Me.PostalCodeCol})
        Me.DGVCustomer.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.DGVCustomer.EnableHeadersVisualStyles = False
        Me.DGVCustomer.Location = New System.Drawing.Point(0, 37)
        Me.DGVCustomer.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.DGVCustomer.Name = "DGVCustomer"
        Me.DGVCustomer.ReadOnly = True
        Me.DGVCustomer.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.DGVCustomer.RowHeadersVisible = False
        Me.DGVCustomer.RowTemplate.Height = 50
        Me.DGVCustomer.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGVCustomer.Size = New System.Drawing.Size(663, 360)
        Me.DGVCustomer.TabIndex = 83
        '
        'SearchCustomerButt
        '
        Me.SearchCustomerButt.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.SearchCustomerButt.Font = New System.Drawing.Font("B Yekan", 12.0!)
        Me.SearchCustomerButt.Location = New System.Drawing.Point(441, 2)
        Me.SearchCustomerButt.Name = "SearchCustomerButt"
        Me.SearchCustomerButt.Size = New System.Drawing.Size(97, 31)
        Me.SearchCustomerButt.TabIndex = 365
        Me.SearchCustomerButt.Text = "جستجو"
        Me.SearchCustomerButt.UseVisualStyleBackColor = False
        '
        'SearchCustomerTxt
        '
        Me.SearchCustomerTxt.Font = New System.Drawing.Font("B Yekan", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.SearchCustomerTxt.Location = New System.Drawing.Point(292, 3)
        Me.SearchCustomerTxt.Name = "SearchCustomerTxt"
        Me.SearchCustomerTxt.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.SearchCustomerTxt.Size = New System.Drawing.Size(143, 31)
        Me.SearchCustomerTxt.TabIndex = 364
        '
        'AddButt
        '
        Me.AddButt.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.AddButt.Font = New System.Drawing.Font("B Yekan", 12.0!)
        Me.AddButt.Location = New System.Drawing.Point(544, 1)
        Me.AddButt.Name = "AddButt"
        Me.AddButt.Size = New System.Drawing.Size(97, 31)
        Me.AddButt.TabIndex = 366
        Me.AddButt.Text = "ثبت"
        Me.AddButt.UseVisualStyleBackColor = False
        Me.AddButt.Visible = False
        '
        'CustomerCodeCol
        '
        Me.CustomerCodeCol.DataPropertyName = "CustomerCode"
        Me.CustomerCodeCol.Frozen = True
        Me.CustomerCodeCol.HeaderText = "کد"
        Me.CustomerCodeCol.Name = "CustomerCodeCol"
        Me.CustomerCodeCol.ReadOnly = True
        Me.CustomerCodeCol.Width = 50
        '
        'CustomerIDCol
        '
        Me.CustomerIDCol.DataPropertyName = "CustomerID"
        Me.CustomerIDCol.Frozen = True
        Me.CustomerIDCol.HeaderText = "CustomerID"
        Me.CustomerIDCol.Name = "CustomerIDCol"
        Me.CustomerIDCol.ReadOnly = True
        Me.CustomerIDCol.Visible = False
        '
        'FullNameCol
        '
        Me.FullNameCol.DataPropertyName = "FullName"
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.FullNameCol.DefaultCellStyle = DataGridViewCellStyle5
        Me.FullNameCol.Frozen = True
        Me.FullNameCol.HeaderText = "نام کامل"
        Me.FullNameCol.Name = "FullNameCol"
        Me.FullNameCol.ReadOnly = True
        Me.FullNameCol.Width = 140
        '
        'PhoneCol
        '
        Me.PhoneCol.DataPropertyName = "Phone"
        Me.PhoneCol.Frozen = True
        Me.PhoneCol.HeaderText = "تلفن"
        Me.PhoneCol.Name = "PhoneCol"
        Me.PhoneCol.ReadOnly = True
        '
        'MobileCol
        '
        Me.MobileCol.DataPropertyName = "Mobile"
        Me.MobileCol.Frozen = True
        Me.MobileCol.HeaderText = "موبایل"
        Me.MobileCol.Name = "MobileCol"
        Me.MobileCol.ReadOnly = True
        '
        'AddressCol
        '
        Me.AddressCol.DataPropertyName = "Address"
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.AddressCol.DefaultCellStyle = DataGridViewCellStyle2
        Me.AddressCol.Frozen = True
        Me.AddressCol.HeaderText = "آدرس"
        Me.AddressCol.Name = "AddressCol"
        Me.AddressCol.ReadOnly = True
        Me.AddressCol.Width = 200
        '
        'SelectCol
        '
        Me.SelectCol.DataPropertyName = "IsCurrentOrder"
        Me.SelectCol.Frozen = True
        Me.SelectCol.HeaderText = "انتخاب"
        Me.SelectCol.Name = "SelectCol"
        Me.SelectCol.ReadOnly = True
        Me.SelectCol.Text = "انتخاب"
        Me.SelectCol.UseColumnTextForButtonValue = True
        Me.SelectCol.Width = 50
        '
        'CompanyIDCol
        '
        Me.CompanyIDCol.DataPropertyName = "CompanyID"
        Me.CompanyIDCol.HeaderText = "CompanyID"
        Me.CompanyIDCol.Name = "CompanyIDCol"
        Me.CompanyIDCol.ReadOnly = True
        Me.CompanyIDCol.Visible = False
        '
        'CourierCostCol
        '
        Me.CourierCostCol.DataPropertyName = "CourierCost"
        Me.CourierCostCol.HeaderText = "CourierCost"
        Me.CourierCostCol.Name = "CourierCostCol"
        Me.CourierCostCol.ReadOnly = True
        Me.CourierCostCol.Visible = False
        '
        'RegistrationDateCol
        '
        Me.RegistrationDateCol.DataPropertyName = "RegistrationDate"
        Me.RegistrationDateCol.HeaderText = "RegistrationDate"
        Me.RegistrationDateCol.Name = "RegistrationDateCol"
        Me.RegistrationDateCol.ReadOnly = True
        Me.RegistrationDateCol.Visible = False
        '
        'DescriptionCol
        '
        Me.DescriptionCol.DataPropertyName = "Description"
        Me.DescriptionCol.HeaderText = "Description"
        Me.DescriptionCol.Name = "DescriptionCol"
        Me.DescriptionCol.ReadOnly = True
        Me.DescriptionCol.Visible = False
        '
        'DiscountPercentCOl
        '
        Me.DiscountPercentCOl.DataPropertyName = "DiscountPercent"
        Me.DiscountPercentCOl.HeaderText = "DiscountPercent"
        Me.DiscountPercentCOl.Name = "DiscountPercentCOl"
        Me.DiscountPercentCOl.ReadOnly = True
        Me.DiscountPercentCOl.Visible = False
        '
        'MelliCodeCol
        '
        Me.MelliCodeCol.DataPropertyName = "MelliCode"
        Me.MelliCodeCol.HeaderText = "MelliCode"
        Me.MelliCodeCol.Name = "MelliCodeCol"
        Me.MelliCodeCol.ReadOnly = True
        Me.MelliCodeCol.Visible = False
        '
        'ElseTelsCol
        '
        Me.ElseTelsCol.DataPropertyName = "ElseTels"
        Me.ElseTelsCol.HeaderText = "ElseTels"
        Me.ElseTelsCol.Name = "ElseTelsCol"
        Me.ElseTelsCol.ReadOnly = True
        Me.ElseTelsCol.Visible = False
        '
        'FavoriteFoodCol
        '
        Me.FavoriteFoodCol.DataPropertyName = "FavoriteFood"
        Me.FavoriteFoodCol.HeaderText = "FavoriteFood"
        Me.FavoriteFoodCol.Name = "FavoriteFoodCol"
        Me.FavoriteFoodCol.ReadOnly = True
        Me.FavoriteFoodCol.Visible = False
        '
        'CharacterTypeCol
        '
        Me.CharacterTypeCol.DataPropertyName = "CharacterType"
        Me.CharacterTypeCol.HeaderText = "CharacterType"
        Me.CharacterTypeCol.Name = "CharacterTypeCol"
        Me.CharacterTypeCol.ReadOnly = True
        Me.CharacterTypeCol.Visible = False
        '
        'CulturalBrigadeCol
        '
        Me.CulturalBrigadeCol.DataPropertyName = "CulturalBrigade"
        Me.CulturalBrigadeCol.HeaderText = "CulturalBrigade"
        Me.CulturalBrigadeCol.Name = "CulturalBrigadeCol"
        Me.CulturalBrigadeCol.ReadOnly = True
        Me.CulturalBrigadeCol.Visible = False
        '
        'EconomicBrigadeCol
        '
        Me.EconomicBrigadeCol.DataPropertyName = "EconomicBrigade"
        Me.EconomicBrigadeCol.HeaderText = "EconomicBrigade"
        Me.EconomicBrigadeCol.Name = "EconomicBrigadeCol"
        Me.EconomicBrigadeCol.ReadOnly = True
        Me.EconomicBrigadeCol.Visible = False
        '
        'NeighbourhoodIDCol
        '
        Me.NeighbourhoodIDCol.DataPropertyName = "NeighbourhoodID"
        Me.NeighbourhoodIDCol.HeaderText = "NeighbourhoodID"
        Me.NeighbourhoodIDCol.Name = "NeighbourhoodIDCol"
        Me.NeighbourhoodIDCol.ReadOnly = True
        Me.NeighbourhoodIDCol.Visible = False
        '
        'SexCol
        '
        Me.SexCol.DataPropertyName = "Sex"
        Me.SexCol.HeaderText = "Sex"
        Me.SexCol.Name = "SexCol"
        Me.SexCol.ReadOnly = True
        Me.SexCol.Visible = False
        '
        'MarriedCol
        '
        Me.MarriedCol.DataPropertyName = "Married"
        Me.MarriedCol.HeaderText = "Married"
        Me.MarriedCol.Name = "MarriedCol"
        Me.MarriedCol.ReadOnly = True
        Me.MarriedCol.Visible = False
        '
        'InfantCol
        '
        Me.InfantCol.DataPropertyName = "Infant"
        Me.InfantCol.HeaderText = "Infant"
        Me.InfantCol.Name = "InfantCol"
        Me.InfantCol.ReadOnly = True
        Me.InfantCol.Visible = False
        '
        'ChildCol
        '
        Me.ChildCol.DataPropertyName = "Child"
        Me.ChildCol.HeaderText = "Child"
        Me.ChildCol.Name = "ChildCol"
        Me.ChildCol.ReadOnly = True
        Me.ChildCol.Visible = False
        '
        'BirthDateCol
        '
        Me.BirthDateCol.DataPropertyName = "BirthDate"
        Me.BirthDateCol.HeaderText = "BirthDate"
        Me.BirthDateCol.Name = "BirthDateCol"
        Me.BirthDateCol.ReadOnly = True
        Me.BirthDateCol.Visible = False
        '
        'MarriageDateCol
        '
        Me.MarriageDateCol.DataPropertyName = "MarriageDate"
        Me.MarriageDateCol.HeaderText = "MarriageDate"
        Me.MarriageDateCol.Name = "MarriageDateCol"
        Me.MarriageDateCol.ReadOnly = True
        Me.MarriageDateCol.Visible = False
        '
        'AgeCol
        '
        Me.AgeCol.DataPropertyName = "Age"
        Me.AgeCol.HeaderText = "Age"
        Me.AgeCol.Name = "AgeCol"
        Me.AgeCol.ReadOnly = True
        Me.AgeCol.Visible = False
        '
        'PostalCodeCol
        '
        Me.PostalCodeCol.DataPropertyName = "PostalCode"
        Me.PostalCodeCol.HeaderText = "کد پستی"
        Me.PostalCodeCol.Name = "PostalCodeCol"
        Me.PostalCodeCol.ReadOnly = True
        Me.PostalCodeCol.Visible = False
        '
        'SelectCustomer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(10.0!, 24.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(663, 397)
        Me.Controls.Add(Me.AddButt)
        Me.Controls.Add(Me.SearchCustomerButt)
        Me.Controls.Add(Me.SearchCustomerTxt)
        Me.Controls.Add(Me.DGVCustomer)
        Me.Font = New System.Drawing.Font("B Yekan", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SelectCustomer"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.RightToLeftLayout = True
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "انتخاب مشتری"
        CType(Me.DGVCustomer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents DGVCustomer As DataGridView
    Friend WithEvents SearchCustomerButt As Button
    Friend WithEvents SearchCustomerTxt As TextBox
    Friend WithEvents AddButt As Button
    Friend WithEvents CustomerCodeCol As DataGridViewTextBoxColumn
    Friend WithEvents CustomerIDCol As DataGridViewTextBoxColumn
    Friend WithEvents FullNameCol As DataGridViewTextBoxColumn
    Friend WithEvents PhoneCol As DataGridViewTextBoxColumn
    Friend WithEvents MobileCol As DataGridViewTextBoxColumn
    Friend WithEvents AddressCol As DataGridViewTextBoxColumn
    Friend WithEvents SelectCol As DataGridViewButtonColumn
    Friend WithEvents CompanyIDCol As DataGridViewTextBoxColumn
    Friend WithEvents CourierCostCol As DataGridViewTextBoxColumn
    Friend WithEvents RegistrationDateCol As DataGridViewTextBoxColumn
    Friend WithEvents DescriptionCol As DataGridViewTextBoxColumn
    Friend WithEvents DiscountPercentCOl As DataGridViewTextBoxColumn
    Friend WithEvents MelliCodeCol As DataGridViewTextBoxColumn
    Friend WithEvents ElseTelsCol As DataGridViewTextBoxColumn
    Friend WithEvents FavoriteFoodCol As DataGridViewTextBoxColumn
    Friend WithEvents CharacterTypeCol As DataGridViewTextBoxColumn
    Friend WithEvents CulturalBrigadeCol As DataGridViewTextBoxColumn
    Friend WithEvents EconomicBrigadeCol As DataGridViewTextBoxColumn
    Friend WithEvents NeighbourhoodIDCol As DataGridViewTextBoxColumn
    Friend WithEvents SexCol As DataGridViewTextBoxColumn
    Friend WithEvents MarriedCol As DataGridViewTextBoxColumn
    Friend WithEvents InfantCol As DataGridViewTextBoxColumn
    Friend WithEvents ChildCol As DataGridViewTextBoxColumn
    Friend WithEvents BirthDateCol As DataGridViewTextBoxColumn
    Friend WithEvents MarriageDateCol As DataGridViewTextBoxColumn
    Friend WithEvents AgeCol As DataGridViewTextBoxColumn
    Friend WithEvents PostalCodeCol As DataGridViewTextBoxColumn
End Class
End Namespace
